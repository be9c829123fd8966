/*
 * Turns a DataTable of bank-slip rows into a horizontal payment-booklet report, with one stub per
 * slip and the full slip printed below it by a sub-report. Carregar calls PreencherDadosBoleto,
 * which maps each row to a BoletoDetailModelReport. That method formats values through
 * MetodosCobranca, may rewrite the bank data for a correspondent bank, and runs database lookups
 * for billing type and instalment number. The same model is then given to BoletoSubReport through
 * CarregarSubBoleto and to this report through StartReport. The layout built in
 * InitializeComponent binds every printed field by a "Boleto.<property>" path, so model property
 * names and those binding strings must change together.
 */
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Interfaces.Infra.GerenciadorArquivos.ImageFiles;
using Talledex.UAU.Reports.Core.BaseReports;
using Talledex.UAU.Reports.Imagens;
using Talledex.UAU.Reports.Vendas.Cobranca.Boleto;
using Talledex.UAU.Reports.Vendas.Cobranca.Boleto.Modelos;
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.Text;

namespace Talledex.UAU.Reports.Vendas.Cobranca.Carne
{
    /// <summary>
    /// Relatório de carnê horizontal com os dados dos boletos.
    /// </summary>
    public class CarneHorizontalReport : UAUReportsObject
    {
        #region Inicialize

        /// <summary>
        /// Inicializa uma nova instância do relatório.
        /// </summary>
        public CarneHorizontalReport()
        {
            // Builds the designer layout. This also creates a default BoletoSubReport for
            // subBoleto, which CarregarSubBoleto later replaces with a loaded instance.
            InitializeComponent();
        }
        #endregion

        #region Propriedades

        /// <summary>
        /// Título do relatório.
        /// </summary>
        public override string TituloReport
        {
            // A constant title. InitializeComponent sets the header band to zero height and sets
            // RemoverCabecario and RemoverRodape to true.
            get { return "Titulo do CarneHorizontalReport"; }
        }

        #endregion

        #region Métodos Privados


        #endregion

        #region Métodos públicos

        #region Construtor


        #endregion

        #region Carregar

        /// <summary> Método que carrega os  dados do relatório
        /// </summary>
        /// <param name="parametros">Parâmetros com os dados dos boletos.</param>        
        public override void Carregar(Dictionary<string, object> parametros)
        {
            // A fresh dictionary, so the sub-report receives only the built model and none of the
            // caller's other entries.
            Dictionary<string, object> dctParam = new Dictionary<string, object>();

            BoletoModelReport dadosBoleto = new BoletoModelReport();
            // The sub-report receives the built model under the same key, "DadosBoleto", that held
            // the DataTable on input.
            dadosBoleto = PreencherDadosBoleto(parametros);
            var t = dadosBoleto;
            dctParam.Add("DadosBoleto", t);

            

            // The sub-report is loaded with the same model before StartReport, so both print from
            // identical data.
            CarregarSubBoleto(dctParam);

            // The report's DataMember and the DetailReport band both name "Boleto", the list
            // filled by PreencherDadosBoleto, so each entry in that list becomes one stub.
            StartReport(dadosBoleto);

        }

        /// <summary>
        /// Expects parametros to hold a BoletoModelReport under "DadosBoleto", as Carregar supplies
        /// it. Any exception from loading is passed on to the caller.
        /// </summary>
        public void CarregarSubBoleto(Dictionary<string, object> parametros)
        {
            try
            {
                BoletoSubReport relBoleto = new BoletoSubReport();
                // Loading runs before the assignment. If it throws, subBoleto keeps the instance
                // created in InitializeComponent.
                relBoleto.Carregar(parametros);
                // This replaces the instance set in InitializeComponent. Its parameter bindings
                // pass each slip's seuNumero and numBanco, and DataMember "Boleto" must match the
                // model's list name.
                subBoleto.ReportSource = relBoleto;
                subBoleto.ReportSource.DataMember = "Boleto";
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Builds one BoletoDetailModelReport per row of the input table, in row order.
        /// </summary>
        private BoletoModelReport PreencherDadosBoleto(Dictionary<string, object> parametros)
        {
            // The model returned to Carregar. Slips are appended to its Boleto list, one per input
            // row.
            BoletoModelReport retorno = new BoletoModelReport();
            DataTable marca = new DataTable();
            // One helper instance is shared by every row for formatting CPF/CNPJ and amounts,
            // building payer and beneficiary text, and resolving correspondent banks.
            MetodosCobranca util = new MetodosCobranca();

            try
            {

                // Resolved once, before the loop, and reused to draw every Pix QR code.
                IUAUImage imagemService = FabricaServicos.CriarInstanciaObjeto<IUAUImage>();
                
                // parametros must hold a DataTable under "DadosBoleto". A table with no rows
                // yields an empty Boleto list and therefore no slips.
                foreach (DataRow row in ((DataTable)parametros["DadosBoleto"]).Rows)
                {
                    Dictionary<string, object> parametrosDetail = new Dictionary<string, object>();
                    BoletoDetailModelReport boletoModel = new BoletoDetailModelReport();

                
                    // A DBNull column converts to "" through ToString. The Pix check further down
                    // then treats the slip as having no Pix and builds no image.
                    string pixCopiaCola = row["PixCopiaCola_bhc"].ToString();

                    boletoModel.aceite = row["Aceite_bol"].ToString();
                    boletoModel.agenciaCod = row["AgCodCed_bol"].ToString();
                    boletoModel.carteira = row["Carteira_bol"].ToString();
                    // This formatted value is always replaced in the branch below, by the raw
                    // CGCForm_emp or by an empty string.
                    boletoModel.cnpjCpfAval = util.FormatCpfOrCnpj(row["CGCForm_emp"].ToString());
                    // The formatted payer document is reused below as the second line of
                    // pagadorCarne.
                    boletoModel.cnpjCpfPag = util.FormatCpfOrCnpj(row["Cpf_Pes"].ToString());
                    // This formatted cnpjCpfBeneficiario is a different property from
                    // cpfCnpjBeneficiario, which the branch below sets to the raw CGCForm_emp or
                    // to an empty string.
                    boletoModel.cnpjCpfBeneficiario = util.FormatCpfOrCnpj(row["CGCForm_emp"].ToString());
                    // The "/" in a custom format string is the current culture's date separator,
                    // so the printed separator follows the culture the report runs under.
                    boletoModel.dataDoc = DateTime.Parse(row["DataGera_bol"].ToString()).ToString("dd/MM/yyyy");
                    boletoModel.dataProc = DateTime.Parse(row["DataEmis_Bol"].ToString()).ToString("dd/MM/yyyy");
                    // Monetary columns go through FormatarValor as strings. The model stores
                    // display text, not numbers.
                    boletoModel.desconto = util.FormatarValor(row["ValDesconto_bol"].ToString());
                    boletoModel.especieDoc = row["EspecieDoc_Bol"].ToString();
                    boletoModel.especieMoeda = row["Especie_Bol"].ToString();

                    // Instructions, the digitable line and the payment place are copied as stored,
                    // with no formatting.
                    boletoModel.instrucoes = row["InstrucaoImp_Bol"].ToString();
                    boletoModel.linhaDigitavel = row["LinhaDigitavel_Bol"].ToString();
                    boletoModel.localPagamento = row["LocalPgto_bol"].ToString();
                    boletoModel.moraMultaJuros = util.FormatarValor(row["ValMoraMulta_Bol"].ToString());
                    boletoModel.nossoNumero = row["NossoNum_Bol"].ToString();
                    // long.Parse throws on an empty or non-numeric SeuNum_Bol. The DateTime.Parse
                    // calls above likewise throw on null or unparsable dates, and they parse using
                    // the current culture.
                    boletoModel.seuNumero = long.Parse(row["SeuNum_Bol"].ToString());
                    boletoModel.numDoc = row["NumDoc_Bol"].ToString();
                    boletoModel.outrasDedAbat = util.FormatarValor(row["ValDeducao_Bol"].ToString());
                    boletoModel.outrosAcresc = util.FormatarValor(row["ValAcrescimo_Bol"].ToString());
                    // The whole row is passed, so the helper chooses which payer columns to
                    // combine.
                    boletoModel.pagador = util.PreencherDadosPagador(row);
                    // Name and CPF/CNPJ are separated by a newline, for the multiline pagador
                    // label.
                    boletoModel.pagadorCarne = row["Nome_pes"].ToString() + "\n" + boletoModel.cnpjCpfPag;
                    // Both branches of the correspondent check below overwrite sacadorAval, so
                    // this first value never reaches the printout.
                    boletoModel.sacadorAval = row["Desc_emp"].ToString();
                    boletoModel.usoBanco = row["UsoBanco_Bol"].ToString();
                    // The "Valor" box is always printed empty.
                    boletoModel.valor = "";
                    boletoModel.valorCobrado = util.FormatarValor(row["ValCobrado_bol"].ToString());
                    // Every monetary field is formatted the same way. valorCobrado and valorDoc
                    // feed the "(=) Valor Cobrado" and "(=) Valor do Documento" boxes.
                    boletoModel.valorDoc = util.FormatarValor(row["ValDoc_Bol"].ToString());
                    boletoModel.vencimento = DateTime.Parse(row["DataVenc_bol"].ToString()).ToString("dd/MM/yyyy");
                    boletoModel.codigoBarras = row["CodigoDeBarras_Bol"].ToString();
                    // seuNumero has already been through long.Parse, so leading zeros are gone
                    // ("000123" becomes "123"). The lookup converts it to Int64 anyway. An empty
                    // string is returned when no instalment row matches.
                    boletoModel.parcelaPlano = ObterParcelaPlano(row["Banco_Bol"].ToString(), boletoModel.seuNumero.ToString());

                    // The starting values for the printed bank header: the code comes from
                    // ObterNumBancoDigito applied to Banco_Bol, and the check digit comes from
                    // Digito_banco. Both may be replaced by the correspondent call below.
                    string bancoCorrespCodigo = util.ObterNumBancoDigito(row["Banco_Bol"].ToString());
                    string bancoCorrespDigitoVerificador = row["Digito_banco"].ToString();
                    string bancoCorrespCampoLivre = row["CampoLivre_bol"].ToString();
                    string bancoCorrespCedente = row["CedenteRemessa_Bol"].ToString();
                    // The billing type is looked up with the slip's own bank number, not the
                    // correspondent bank. It must be read before GerarBoletoCorrespondente,
                    // because the check below compares both.
                    byte tipoCobranca = BuscaTipoCobranca(Convert.ToInt64(row["Codigo_emp"].ToString()), Convert.ToInt32(row["Banco_bol"].ToString()));
                    // The bank code, check digit, cedente and free field are passed by ref and may
                    // be rewritten here. Everything after this line that shows the bank
                    // (numBancoDigito, numBanco, logo, beneficiary) uses the rewritten values.
                    util.GerarBoletoCorrespondente(ref bancoCorrespCodigo, ref bancoCorrespDigitoVerificador, ref bancoCorrespCedente, ref bancoCorrespCampoLivre, "0");

                    // When this returns true, the beneficiary and its address both show the
                    // correspondent cedente text, and the company is printed as final beneficiary.
                    // Otherwise the final-beneficiary fields are blanked and the beneficiary comes
                    // from the row.
                    if (util.BancoPodeAlterarCedente(Convert.ToInt32(row["Banco_Bol"].ToString()), tipoCobranca, Convert.ToInt32(bancoCorrespCodigo), bancoCorrespCedente))
                    {
                        // In this branch the final beneficiary's document is printed raw from
                        // CGCForm_emp, without FormatCpfOrCnpj.
                        boletoModel.sacadorAval = row["Desc_emp"].ToString();
                        boletoModel.cnpjCpfAval = row["CGCForm_emp"].ToString();
                        boletoModel.beneficiario = bancoCorrespCedente;
                        boletoModel.beneficiarioEndereco = bancoCorrespCedente;
                        boletoModel.cpfCnpjBeneficiario = "";
                    }
                    else
                    {
                        // Blanking both fields leaves the "Beneficiário Final" row and its
                        // cnpj/cpf box empty on the stub.
                        boletoModel.sacadorAval = "";
                        boletoModel.cnpjCpfAval = "";
                        // The raw company document is kept here, while beneficiary name and
                        // address are built by the helper from the row.
                        boletoModel.cpfCnpjBeneficiario = row["CGCForm_emp"].ToString();
                        boletoModel.beneficiario = util.PreencherDadosBeneficiario(row);
                        boletoModel.beneficiarioEndereco = util.PreencherDadosBeneficiarioEndereco(row);
                    }
                    // Built from the possibly rewritten values. For example, code "999" and digit
                    // "1" print as "999-1" in the bank box.
                    boletoModel.numBancoDigito = bancoCorrespCodigo + "-" + bancoCorrespDigitoVerificador;
                    // numBanco and seuNumero are the keys the sub-report parameters and filters
                    // use to pick this slip's own row.
                    boletoModel.numBanco = Convert.ToInt32(bancoCorrespCodigo);

                    // A QR image, 152 by 152 at 96 dpi, is built only when the Pix text is
                    // non-empty. Slips without Pix leave the image null.
                    if (pixCopiaCola != "")
                    {
                        // The using block disposes the image the service returns after new Bitmap
                        // has copied it. The model therefore holds its own bitmap for the report
                        // to draw.
                        using (var imagemQrCode = imagemService.CreateQRCodeImageFromText(pixCopiaCola, 152, 152, 96))
                        {
                            boletoModel.qrCode_Obra = new Bitmap(imagemQrCode);
                        }
                    }
                    else
                    {
                         // Keeps the null explicit, so slips without Pix bind an empty image.
                         boletoModel.qrCode_Obra = null;   
                    }

                    // The logo follows numBanco, that is the correspondent-adjusted code, not the
                    // Banco_Bol column.
                    boletoModel.logoBanco = ImagensHelpers.GetLogoBanco(boletoModel.numBanco);

                    // Slips are appended in input-row order, which is the order the stubs print
                    // in.
                    retorno.Boleto.Add(boletoModel);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            // Reached only when every row converted. An exception on any row ends the whole build,
            // and no partial list is returned.
            return retorno;
        }

        /// <summary>
        /// Returns the company's billing type for the given bank, or 0 when the bank is unmapped or
        /// has no configuration row.
        /// </summary>
        public byte BuscaTipoCobranca(long codigoEmpresa, int numeroBanco)
        {
            // The fallback result both for banks missing from the map and for a query that finds
            // no row.
            byte tipoCobranca = 0;
            // Bank 356 is looked up as 275. The query below then uses 275 both for the
            // configuration name and for CodTipo_cfg.
            if (numeroBanco == 356)
            {
                numeroBanco = 275;
            }

            // Rebuilt on every call. Keys are bank numbers and values are the Configuracao_cfg
            // names to query. 356 has no key of its own and is served through 275. A repeated key
            // would make this collection initializer throw ArgumentException on every call.
            Dictionary<int, string> comandosSQL = new Dictionary<int, string>
            {
                { 1, "WInstBrasilTipoCob" },
                { 4, "WInstBNBTipoCob" },
                { 8, "WInstSantanderMeridionalTipoCob" },
                { 33, "WInstBanespaTipoCob" },
                { 44, "WInstBVATipoCob" },
                { 70, "WInstBRBTipoCob" },
                { 104, "WInstCEFTipoCobranca" },
                { 151, "WInstNossaCaixaTipoCob" },
                { 212, "WInstOriginalTipoCob" },
                { 218, "WInstBomSucessoTipoCob" },
                { 224, "WInstFibraTipoCob" },
                { 237, "WInstBradescoTipoCob" },
                { 246, "WInstABCTipoCob" },
                { 275, "WInstRealTipoCob" },
                { 291, "WInstBCNTipoCob" },
                { 320, "WInstBICBancoTipoCob" },
                { 341, "WInstItauTipoCob" },
                { 347, "WInstSudamerisTipoCob" },
                { 353, "WInstSantanderTipoCob" },
                { 389, "WInstMercantilTipoCob" },
                { 394, "WInstBMCTipoCob" },
                { 399, "WInstHSBCTipoCob" },
                { 409, "WInstUnibancoTipoCob" },
                { 422, "WInstSafraTipoCob" },
                { 453, "WInstRuralTipoCob" },
                { 479, "WInstBostonTipoCob" },
                { 623, "WInstPanamericanoTipoCob" },
                { 630, "WInstIntercapTipoCob" },
                { 633, "WInstRendimentoTipoCob" },
                { 637, "WInstSofisaTipoCob" },
                { 643, "WInstPineTipoCob" },
                { 653, "WInstIndusvalTipoCob" },
                { 655, "WInstVotorantimTipoCob" },
                { 707, "WInstDaycovalTipoCob" },
                { 719, "WInstBanifTipoCob" },
                { 738, "WInstMoradaTipoCob" },
                { 745, "WInstCitiBankTipoCob" },
                { 756, "WInstBancoobTipoCob" },
                { 21, "WInstBanestesTipoCob" },
                { 604, "WInstIndustrialTipoCob" },
                { 47, "WInstBaneseTipoCob" },
                { 107, "WInstBBMTipoCob" },
                { 243, "WInstMaximaTipoCob" },
                { 612, "WInstGuanabaraTipoCob" },
                { 329, "WInstQITechTipoCob" },
                { 274, "WInstMoneyPlusTipoCob" },
                { 301, "WInstBPPTipoCob" },
                { 743, "WInstSemearTipoCob" },
                { 336, "WInstC6BankTipoCob" },
                { 213, "WInstArbiTipoCob" },
                { 425, "WInstSocinalTipoCob" },
                { 444, "WInstTrinusTipoCob" },
                { 77, "WInstInterTipoCob" },
                { 208, "WInstBtgPactualTipoCob" },
            };

            // A bank missing from the map returns tipo 0 without querying the database.
            if (!comandosSQL.TryGetValue(numeroBanco, out string comandoSQL))
            {
                return tipoCobranca;
            }

            // The three values are placed straight into the SQL text. The two numbers print as
            // digits, and the name always comes from the map above. Tipo_cfg = 3 limits the query
            // to this kind of configuration.
            StringBuilder sbSql = new StringBuilder();
            sbSql.Append(string.Format(@"
                        SELECT ConfigEmpresas.Valor_cfg
                        FROM ConfigEmpresas
                        WHERE ConfigEmpresas.Tipo_cfg = 3
                          AND ConfigEmpresas.CodEmp_cfg = {0}
                          AND ConfigEmpresas.CodTipo_cfg = {1}
                          AND ConfigEmpresas.Configuracao_cfg = '{2}'", codigoEmpresa, numeroBanco, comandoSQL));

            // Runs the query through the shared report connection. The table name "configEmp" is
            // only a label for the returned DataTable.
            DataTable dtConfigEmpresa = ReportsConnectionSQL.SQLExecuteToDataTable(sbSql.ToString(), "configEmp");

            if (dtConfigEmpresa.Rows.Count > 0)
            {
                // Only the first matching row is read. Convert.ToByte throws if Valor_cfg is not
                // numeric or is outside 0–255.
                return Convert.ToByte(dtConfigEmpresa.Rows[0][0].ToString());
            }

            return tipoCobranca;
        }
        /// <summary>
        /// Reads Valor_cfg for a company and a configuration name built from image code and
        /// construction code. Unlike BuscaTipoCobranca it applies no Tipo_cfg filter.
        /// Convert.ToInt64 throws if codEmpresa is not numeric.
        /// </summary>
        private string ObterCaminhoImagemObra(string codEmpresa, string codObra, string codigoImagem)
        {

            StringBuilder sbSql = new StringBuilder();
            // The configuration name is "codigoImagem-codObra", for example "A-7". Single quotes
            // in either part are doubled, and a null part counts as empty.
            sbSql.Append("SELECT Valor_cfg FROM ConfigEmpresas WHERE CodEmp_cfg = " + Convert.ToInt64(codEmpresa) + " AND Configuracao_cfg = '" + (codigoImagem ?? "").Replace("'", "''") + "-" + (codObra ?? "").Replace("'", "''") + "'");
            // When several configurations match, only the first row returned is used.
            DataTable dtConfigEmpresa = ReportsConnectionSQL.SQLExecuteToDataTable(sbSql.ToString(), "configEmp");

            if (dtConfigEmpresa.Rows.Count > 0)
            {
                return dtConfigEmpresa.Rows[0][0].ToString();

            }


            // An empty string means no configuration exists for that image and construction.
            return string.Empty;
        }

        /// <summary>
        /// Returns the instalment number and group total for a bank slip, or an empty string.
        /// </summary>
        private string ObterParcelaPlano(string banco, string seuNumero)
        {
            // Called by PreencherDadosBoleto with Banco_Bol and the parsed seuNumero.
            // Convert.ToInt64 on banco is the first numeric conversion of that column, so a
            // non-numeric bank fails here, before BuscaTipoCobranca runs.
            StringBuilder sbSql = new StringBuilder();
            // RecebAuto is joined to ContasReceber on every key column of the instalment, so one
            // slip maps to its own instalment.
            sbSql.Append("SELECT RecebAuto.*,ContasReceber.NumParc_Prc,ContasReceber.TotParcGrupo_prc FROM RecebAuto INNER JOIN   ContasReceber  AS ContasReceber  ON  RecebAuto.NumParcPrc_Rea = ContasReceber.NumParc_Prc  AND  RecebAuto.TipoPrc_Rea = ContasReceber.Tipo_Prc  AND  RecebAuto.NumParcGerPrc_Rea = ContasReceber.NumParcGer_Prc  AND  RecebAuto.Empresa_rea = ContasReceber.Empresa_prc  AND  RecebAuto.ObraPrc_Rea = ContasReceber.Obra_Prc  AND  RecebAuto.NumVendPrc_Rea = ContasReceber.NumVend_prc  WHERE  RecebAuto.Banco_Rea = " + Convert.ToInt64(banco) + "  AND  RecebAuto.SeuNum_Rea = " + Convert.ToInt64(seuNumero));
            // Any RecebAuto row with the same bank and seuNumero matches. With several matches,
            // the row the database returns first decides the text.
            DataTable dtConfigEmpresa = ReportsConnectionSQL.SQLExecuteToDataTable(sbSql.ToString(), "configEmp");

            if (dtConfigEmpresa.Rows.Count > 0)
            {
                // Formatted as "instalment/total", for example "3/12". Only the first matching row
                // is used.
                return dtConfigEmpresa.Rows[0]["NumParc_prc"].ToString() + "/" + dtConfigEmpresa.Rows[0]["TotParcGrupo_prc"].ToString();

            }


            // An empty string leaves the "Parcela/Plano" box blank instead of failing the slip.
            return string.Empty;
        }

        
        #endregion

        #endregion


        #region Component Designer generated code
        /// <summary>
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        /// 
        private System.ComponentModel.IContainer components;
        /// <summary>
        /// The band that repeats once per entry of the model's Boleto list. It holds every stub
        /// control and the subBoleto sub-report.
        /// </summary>
        private DevExpress.XtraReports.UI.DetailReportBand DetailReport;
        private DevExpress.XtraReports.UI.DetailBand Detail;
        /// <summary>
        /// Bound to Boleto.logoBanco, the image chosen from the correspondent-adjusted bank number.
        /// </summary>
        private DevExpress.XtraReports.UI.XRPictureBox logoBoleto;
        private DevExpress.XtraReports.UI.XRLabel labelRecibo;
        private DevExpress.XtraReports.UI.XRLabel labelNumBanco;
        private DevExpress.XtraReports.UI.XRLabel numBanco;
        private DevExpress.XtraReports.UI.XRLabel moraMulta;
        private DevExpress.XtraReports.UI.XRLabel labelMoraMulta;
        private DevExpress.XtraReports.UI.XRLabel outras;
        private DevExpress.XtraReports.UI.XRLabel labelOutras;
        private DevExpress.XtraReports.UI.XRLabel desconto;
        private DevExpress.XtraReports.UI.XRLabel labelDesconto;
        private DevExpress.XtraReports.UI.XRLabel valorDoc;
        private DevExpress.XtraReports.UI.XRLabel labelValorDoc;
        private DevExpress.XtraReports.UI.XRLabel valor;
        private DevExpress.XtraReports.UI.XRLabel labelValor;
        /// <summary>
        /// Bound to Boleto.qtdeMoeda, a property PreencherDadosBoleto does not assign.
        /// </summary>
        private DevExpress.XtraReports.UI.XRLabel quantidadeMoeda;
        private DevExpress.XtraReports.UI.XRLabel labelQuantidadeMoeda;
        private DevExpress.XtraReports.UI.XRLabel especie;
        private DevExpress.XtraReports.UI.XRLabel labelEspecie;
        private DevExpress.XtraReports.UI.XRLabel xrLabel15;
        private DevExpress.XtraReports.UI.XRLabel xrLabel16;
        private DevExpress.XtraReports.UI.XRLabel nossoNumero;
        private DevExpress.XtraReports.UI.XRLabel labelNossoNumero;
        private DevExpress.XtraReports.UI.XRLabel labelPagador;
        /// <summary>
        /// Bound to Boleto.pagadorCarne and set Multiline, so the newline in that value splits name
        /// and document onto two lines.
        /// </summary>
        private DevExpress.XtraReports.UI.XRLabel pagador;
        private DevExpress.XtraReports.UI.XRLabel parcelaPlano;
        private DevExpress.XtraReports.UI.XRLabel labelParcelaPlano;
        private DevExpress.XtraReports.UI.XRLabel numDoc;
        private DevExpress.XtraReports.UI.XRLabel labelNumDoc;
        private DevExpress.XtraReports.UI.XRLabel vencimento;
        private DevExpress.XtraReports.UI.XRLabel labelVencimento;
        private DevExpress.XtraReports.UI.XRLabel agenciaCod;
        private DevExpress.XtraReports.UI.XRLabel labelAgenciaCod;
        private DevExpress.XtraReports.UI.XRLabel beneficiario;
        private DevExpress.XtraReports.UI.XRLabel labelBeneficiario;
        /// <summary>
        /// Placed below the scissors image. Its parameter bindings pass each stub's seuNumero and
        /// numBanco as pSeuNumero and pNumBanco.
        /// </summary>
        private DevExpress.XtraReports.UI.XRSubreport subBoleto;
        private DevExpress.XtraReports.UI.XRPictureBox imagemTesoura;
        private DevExpress.XtraReports.UI.XRLabel xrLabel3;
        private DevExpress.XtraReports.UI.XRLabel xrLabel4;
        private DevExpress.XtraReports.UI.XRLabel xrLabel1;
        private DevExpress.XtraReports.UI.XRLabel xrLabel2;
        private DevExpress.XtraReports.UI.XRLabel sacadorAval;
        private DevExpress.XtraReports.UI.XRLabel labelBeneficiarioFinal;
        private DevExpress.XtraReports.UI.XRLabel labelCnpjBeneficiario;
        private DevExpress.XtraReports.UI.XRLabel cnpjBeneficiario;
        private DevExpress.XtraReports.UI.XRLabel xrLabel5;
        /// <summary>
        /// Sets up the designer layout. The base bands Cabecario, Detalhes, FimPagina and Rodape
        /// are set to zero height, and every visible field lives in the Detail band of
        /// DetailReport. The report filters Boleto by ?pSeuNumero and ?pNumBanco, the same
        /// parameter names subBoleto binds, so renaming those parameters or model properties means
        /// editing these strings as well.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(CarneHorizontalReport));
            this.DetailReport = new DevExpress.XtraReports.UI.DetailReportBand();
            this.Detail = new DevExpress.XtraReports.UI.DetailBand();
            this.xrLabel5 = new DevExpress.XtraReports.UI.XRLabel();
            this.labelCnpjBeneficiario = new DevExpress.XtraReports.UI.XRLabel();
            this.cnpjBeneficiario = new DevExpress.XtraReports.UI.XRLabel();
            this.sacadorAval = new DevExpress.XtraReports.UI.XRLabel();
            this.labelBeneficiarioFinal = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel3 = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel4 = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel1 = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel2 = new DevExpress.XtraReports.UI.XRLabel();
            this.subBoleto = new DevExpress.XtraReports.UI.XRSubreport();
            this.imagemTesoura = new DevExpress.XtraReports.UI.XRPictureBox();
            this.moraMulta = new DevExpress.XtraReports.UI.XRLabel();
            this.labelMoraMulta = new DevExpress.XtraReports.UI.XRLabel();
            this.outras = new DevExpress.XtraReports.UI.XRLabel();
            this.labelOutras = new DevExpress.XtraReports.UI.XRLabel();
            this.desconto = new DevExpress.XtraReports.UI.XRLabel();
            this.labelDesconto = new DevExpress.XtraReports.UI.XRLabel();
            this.valorDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.labelValorDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.valor = new DevExpress.XtraReports.UI.XRLabel();
            this.labelValor = new DevExpress.XtraReports.UI.XRLabel();
            this.quantidadeMoeda = new DevExpress.XtraReports.UI.XRLabel();
            this.labelQuantidadeMoeda = new DevExpress.XtraReports.UI.XRLabel();
            this.especie = new DevExpress.XtraReports.UI.XRLabel();
            this.labelEspecie = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel15 = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel16 = new DevExpress.XtraReports.UI.XRLabel();
            this.nossoNumero = new DevExpress.XtraReports.UI.XRLabel();
            this.labelNossoNumero = new DevExpress.XtraReports.UI.XRLabel();
            this.labelPagador = new DevExpress.XtraReports.UI.XRLabel();
            this.pagador = new DevExpress.XtraReports.UI.XRLabel();
            this.parcelaPlano = new DevExpress.XtraReports.UI.XRLabel();
            this.labelParcelaPlano = new DevExpress.XtraReports.UI.XRLabel();
            this.numDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.labelNumDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.vencimento = new DevExpress.XtraReports.UI.XRLabel();
            this.labelVencimento = new DevExpress.XtraReports.UI.XRLabel();
            this.agenciaCod = new DevExpress.XtraReports.UI.XRLabel();
            this.labelAgenciaCod = new DevExpress.XtraReports.UI.XRLabel();
            this.beneficiario = new DevExpress.XtraReports.UI.XRLabel();
            this.labelBeneficiario = new DevExpress.XtraReports.UI.XRLabel();
            this.labelNumBanco = new DevExpress.XtraReports.UI.XRLabel();
            this.numBanco = new DevExpress.XtraReports.UI.XRLabel();
            this.labelRecibo = new DevExpress.XtraReports.UI.XRLabel();
            this.logoBoleto = new DevExpress.XtraReports.UI.XRPictureBox();
            ((System.ComponentModel.ISupportInitialize)(this.UAUDataSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTable1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // UAUDataSource
            // 
            this.UAUDataSource.Constructor = null;
            this.UAUDataSource.DataSource = typeof(Talledex.UAU.Reports.Vendas.Cobranca.Boleto.Modelos.BoletoModelReport);
            // 
            // Cabecario
            // 
            this.Cabecario.HeightF = 0F;
            this.Cabecario.StylePriority.UseFont = false;
            this.Cabecario.StylePriority.UsePadding = false;
            // 
            // pcLogo
            // 
            this.pcLogo.StylePriority.UseBorders = false;
            this.pcLogo.StylePriority.UsePadding = false;
            // 
            // Detalhes
            // 
            this.Detalhes.HeightF = 0F;
            // 
            // FimPagina
            // 
            this.FimPagina.HeightF = 0F;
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
            // 
            // xrlMarcaUauReports
            // 
            this.xrlMarcaUauReports.StylePriority.UseFont = false;
            // 
            // xrlcaptionPage
            // 
            this.xrlcaptionPage.StylePriority.UseFont = false;
            // 
            // xrpPageTotal
            // 
            this.xrpPageTotal.StylePriority.UseFont = false;
            this.xrpPageTotal.StylePriority.UsePadding = false;
            this.xrpPageTotal.StylePriority.UseTextAlignment = false;
            // 
            // DetailReport
            // 
            this.DetailReport.Bands.AddRange(new DevExpress.XtraReports.UI.Band[] {
            this.Detail});
            this.DetailReport.DataMember = "Boleto";
            this.DetailReport.DataSource = this.UAUDataSource;
            this.DetailReport.FilterString = "[seuNumero] = [seuNumero] And [numBanco] = [numBanco]";
            this.DetailReport.Level = 0;
            this.DetailReport.Name = "DetailReport";
            // 
            // Detail
            // 
            this.Detail.Controls.AddRange(new DevExpress.XtraReports.UI.XRControl[] {
            this.xrLabel5,
            this.labelCnpjBeneficiario,
            this.cnpjBeneficiario,
            this.sacadorAval,
            this.labelBeneficiarioFinal,
            this.xrLabel3,
            this.xrLabel4,
            this.xrLabel1,
            this.xrLabel2,
            this.subBoleto,
            this.imagemTesoura,
            this.moraMulta,
            this.labelMoraMulta,
            this.outras,
            this.labelOutras,
            this.desconto,
            this.labelDesconto,
            this.valorDoc,
            this.labelValorDoc,
            this.valor,
            this.labelValor,
            this.quantidadeMoeda,
            this.labelQuantidadeMoeda,
            this.especie,
            this.labelEspecie,
            this.xrLabel15,
            this.xrLabel16,
            this.nossoNumero,
            this.labelNossoNumero,
            this.labelPagador,
            this.pagador,
            this.parcelaPlano,
            this.labelParcelaPlano,
            this.numDoc,
            this.labelNumDoc,
            this.vencimento,
            this.labelVencimento,
            this.agenciaCod,
            this.labelAgenciaCod,
            this.beneficiario,
            this.labelBeneficiario,
            this.labelNumBanco,
            this.numBanco,
            this.labelRecibo,
            this.logoBoleto});
            this.Detail.HeightF = 204.8359F;
            this.Detail.Name = "Detail";
            // 
            // xrLabel5
            // 
            this.xrLabel5.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrLabel5.CanGrow = false;
            this.xrLabel5.Font = new System.Drawing.Font("Courier New", 3.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel5.LocationFloat = new DevExpress.Utils.PointFloat(529.9324F, 145.908F);
            this.xrLabel5.Name = "xrLabel5";
            this.xrLabel5.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel5.SizeF = new System.Drawing.SizeF(205.07F, 6F);
            this.xrLabel5.StylePriority.UseBorders = false;
            this.xrLabel5.StylePriority.UseFont = false;
            this.xrLabel5.Text = "Autenticação Mecânica - Ficha de Compensação";
            this.xrLabel5.WordWrap = false;
            // 
            // labelCnpjBeneficiario
            // 
            this.labelCnpjBeneficiario.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.labelCnpjBeneficiario.CanGrow = false;
            this.labelCnpjBeneficiario.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelCnpjBeneficiario.LocationFloat = new DevExpress.Utils.PointFloat(9.999763F, 135.908F);
            this.labelCnpjBeneficiario.Name = "labelCnpjBeneficiario";
            this.labelCnpjBeneficiario.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelCnpjBeneficiario.SizeF = new System.Drawing.SizeF(49.50094F, 10F);
            this.labelCnpjBeneficiario.StylePriority.UseBorders = false;
            this.labelCnpjBeneficiario.StylePriority.UseFont = false;
            this.labelCnpjBeneficiario.Text = "cnpj/cpf:";
            this.labelCnpjBeneficiario.WordWrap = false;
            // 
            // cnpjBeneficiario
            // 
            this.cnpjBeneficiario.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.cnpjBeneficiario.CanGrow = false;
            this.cnpjBeneficiario.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.cnpjCpfAval")});
            this.cnpjBeneficiario.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cnpjBeneficiario.LocationFloat = new DevExpress.Utils.PointFloat(59.50071F, 135.908F);
            this.cnpjBeneficiario.Multiline = true;
            this.cnpjBeneficiario.Name = "cnpjBeneficiario";
            this.cnpjBeneficiario.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.cnpjBeneficiario.SizeF = new System.Drawing.SizeF(675.4991F, 9.999985F);
            this.cnpjBeneficiario.StylePriority.UseBorders = false;
            this.cnpjBeneficiario.StylePriority.UseFont = false;
            // 
            // sacadorAval
            // 
            this.sacadorAval.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right)));
            this.sacadorAval.CanGrow = false;
            this.sacadorAval.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.sacadorAval")});
            this.sacadorAval.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.sacadorAval.LocationFloat = new DevExpress.Utils.PointFloat(9.99999F, 125.908F);
            this.sacadorAval.Multiline = true;
            this.sacadorAval.Name = "sacadorAval";
            this.sacadorAval.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.sacadorAval.SizeF = new System.Drawing.SizeF(725F, 10F);
            this.sacadorAval.StylePriority.UseBorders = false;
            this.sacadorAval.StylePriority.UseFont = false;
            // 
            // labelBeneficiarioFinal
            // 
            this.labelBeneficiarioFinal.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right)));
            this.labelBeneficiarioFinal.CanGrow = false;
            this.labelBeneficiarioFinal.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelBeneficiarioFinal.LocationFloat = new DevExpress.Utils.PointFloat(9.999988F, 117.908F);
            this.labelBeneficiarioFinal.Name = "labelBeneficiarioFinal";
            this.labelBeneficiarioFinal.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelBeneficiarioFinal.SizeF = new System.Drawing.SizeF(725F, 8F);
            this.labelBeneficiarioFinal.StylePriority.UseBorders = false;
            this.labelBeneficiarioFinal.StylePriority.UseFont = false;
            this.labelBeneficiarioFinal.Text = "Beneficiário Final:";
            this.labelBeneficiarioFinal.WordWrap = false;
            // 
            // xrLabel3
            // 
            this.xrLabel3.Borders = ((DevExpress.XtraPrinting.BorderSide)(((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right)
                        | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.xrLabel3.CanGrow = false;
            this.xrLabel3.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.valorCobrado")});
            this.xrLabel3.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel3.LocationFloat = new DevExpress.Utils.PointFloat(634.4647F, 102.9078F);
            this.xrLabel3.Name = "xrLabel3";
            this.xrLabel3.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel3.SizeF = new System.Drawing.SizeF(100.54F, 15F);
            this.xrLabel3.StylePriority.UseBorders = false;
            this.xrLabel3.StylePriority.UseFont = false;
            this.xrLabel3.StylePriority.UseTextAlignment = false;
            this.xrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            this.xrLabel3.WordWrap = false;
            // 
            // xrLabel4
            // 
            this.xrLabel4.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right)));
            this.xrLabel4.CanGrow = false;
            this.xrLabel4.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel4.LocationFloat = new DevExpress.Utils.PointFloat(634.4645F, 93.99997F);
            this.xrLabel4.Name = "xrLabel4";
            this.xrLabel4.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel4.SizeF = new System.Drawing.SizeF(100.5356F, 8.907753F);
            this.xrLabel4.StylePriority.UseBorders = false;
            this.xrLabel4.StylePriority.UseFont = false;
            this.xrLabel4.Text = "(=) Valor Cobrado";
            this.xrLabel4.WordWrap = false;
            // 
            // xrLabel1
            // 
            this.xrLabel1.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.xrLabel1.CanGrow = false;
            this.xrLabel1.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.outrosAcresc")});
            this.xrLabel1.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel1.LocationFloat = new DevExpress.Utils.PointFloat(516.3907F, 102.9079F);
            this.xrLabel1.Name = "xrLabel1";
            this.xrLabel1.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel1.SizeF = new System.Drawing.SizeF(118.07F, 15F);
            this.xrLabel1.StylePriority.UseBorders = false;
            this.xrLabel1.StylePriority.UseFont = false;
            this.xrLabel1.StylePriority.UseTextAlignment = false;
            this.xrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            this.xrLabel1.WordWrap = false;
            // 
            // xrLabel2
            // 
            this.xrLabel2.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.xrLabel2.CanGrow = false;
            this.xrLabel2.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel2.LocationFloat = new DevExpress.Utils.PointFloat(516.3907F, 94.00014F);
            this.xrLabel2.Name = "xrLabel2";
            this.xrLabel2.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel2.SizeF = new System.Drawing.SizeF(118.0741F, 8.907745F);
            this.xrLabel2.StylePriority.UseBorders = false;
            this.xrLabel2.StylePriority.UseFont = false;
            this.xrLabel2.Text = "(+) Outros acréscimos";
            this.xrLabel2.WordWrap = false;
            // 
            // subBoleto
            // 
            this.subBoleto.LocationFloat = new DevExpress.Utils.PointFloat(10F, 173.7437F);
            this.subBoleto.Name = "subBoleto";
            this.subBoleto.ParameterBindings.AddRange(new DevExpress.XtraReports.UI.ParameterBinding[] {
            new DevExpress.XtraReports.UI.ParameterBinding("pSeuNumero", null, "Boleto.seuNumero"),
            new DevExpress.XtraReports.UI.ParameterBinding("pNumBanco", null, "Boleto.numBanco")});
            this.subBoleto.ReportSource = new Talledex.UAU.Reports.Vendas.Cobranca.Boleto.BoletoSubReport();
            this.subBoleto.SizeF = new System.Drawing.SizeF(725.0001F, 23F);
            // 
            // imagemTesoura
            // 
            this.imagemTesoura.Image = ((System.Drawing.Image)(resources.GetObject("imagemTesoura.Image")));
            this.imagemTesoura.LocationFloat = new DevExpress.Utils.PointFloat(9.999763F, 151.908F);
            this.imagemTesoura.Name = "imagemTesoura";
            this.imagemTesoura.SizeF = new System.Drawing.SizeF(724.9998F, 21.83572F);
            this.imagemTesoura.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage;
            // 
            // moraMulta
            // 
            this.moraMulta.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.moraMulta.CanGrow = false;
            this.moraMulta.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.moraMultaJuros")});
            this.moraMulta.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.moraMulta.LocationFloat = new DevExpress.Utils.PointFloat(410.4216F, 102.9079F);
            this.moraMulta.Name = "moraMulta";
            this.moraMulta.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.moraMulta.SizeF = new System.Drawing.SizeF(105.9691F, 14.99999F);
            this.moraMulta.StylePriority.UseBorders = false;
            this.moraMulta.StylePriority.UseFont = false;
            this.moraMulta.StylePriority.UseTextAlignment = false;
            this.moraMulta.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            this.moraMulta.WordWrap = false;
            // 
            // labelMoraMulta
            // 
            this.labelMoraMulta.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelMoraMulta.CanGrow = false;
            this.labelMoraMulta.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelMoraMulta.LocationFloat = new DevExpress.Utils.PointFloat(410.4216F, 94.00013F);
            this.labelMoraMulta.Name = "labelMoraMulta";
            this.labelMoraMulta.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelMoraMulta.SizeF = new System.Drawing.SizeF(105.9691F, 8.907753F);
            this.labelMoraMulta.StylePriority.UseBorders = false;
            this.labelMoraMulta.StylePriority.UseFont = false;
            this.labelMoraMulta.Text = "(+) Mora/Multa/Juros";
            this.labelMoraMulta.WordWrap = false;
            // 
            // outras
            // 
            this.outras.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.outras.CanGrow = false;
            this.outras.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.outrasDedAbat")});
            this.outras.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.outras.LocationFloat = new DevExpress.Utils.PointFloat(346.8581F, 102.9078F);
            this.outras.Name = "outras";
            this.outras.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.outras.SizeF = new System.Drawing.SizeF(63.56F, 15F);
            this.outras.StylePriority.UseBorders = false;
            this.outras.StylePriority.UseFont = false;
            this.outras.StylePriority.UseTextAlignment = false;
            this.outras.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            this.outras.WordWrap = false;
            // 
            // labelOutras
            // 
            this.labelOutras.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelOutras.CanGrow = false;
            this.labelOutras.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelOutras.LocationFloat = new DevExpress.Utils.PointFloat(346.8581F, 94.00003F);
            this.labelOutras.Name = "labelOutras";
            this.labelOutras.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelOutras.SizeF = new System.Drawing.SizeF(63.56348F, 8.907745F);
            this.labelOutras.StylePriority.UseBorders = false;
            this.labelOutras.StylePriority.UseFont = false;
            this.labelOutras.Text = "(-) Outras";
            this.labelOutras.WordWrap = false;
            // 
            // desconto
            // 
            this.desconto.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.desconto.CanGrow = false;
            this.desconto.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.desconto")});
            this.desconto.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.desconto.LocationFloat = new DevExpress.Utils.PointFloat(281.895F, 102.908F);
            this.desconto.Name = "desconto";
            this.desconto.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.desconto.SizeF = new System.Drawing.SizeF(64.96F, 15F);
            this.desconto.StylePriority.UseBorders = false;
            this.desconto.StylePriority.UseFont = false;
            this.desconto.StylePriority.UseTextAlignment = false;
            this.desconto.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            this.desconto.WordWrap = false;
            // 
            // labelDesconto
            // 
            this.labelDesconto.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelDesconto.CanGrow = false;
            this.labelDesconto.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelDesconto.LocationFloat = new DevExpress.Utils.PointFloat(281.895F, 94.00021F);
            this.labelDesconto.Name = "labelDesconto";
            this.labelDesconto.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelDesconto.SizeF = new System.Drawing.SizeF(64.9631F, 8.907745F);
            this.labelDesconto.StylePriority.UseBorders = false;
            this.labelDesconto.StylePriority.UseFont = false;
            this.labelDesconto.Text = "(-) Desconto";
            this.labelDesconto.WordWrap = false;
            // 
            // valorDoc
            // 
            this.valorDoc.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.valorDoc.CanGrow = false;
            this.valorDoc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.valorDoc")});
            this.valorDoc.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.valorDoc.LocationFloat = new DevExpress.Utils.PointFloat(169.7663F, 102.9079F);
            this.valorDoc.Name = "valorDoc";
            this.valorDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.valorDoc.SizeF = new System.Drawing.SizeF(111.61F, 15F);
            this.valorDoc.StylePriority.UseBorders = false;
            this.valorDoc.StylePriority.UseFont = false;
            this.valorDoc.StylePriority.UseTextAlignment = false;
            this.valorDoc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            this.valorDoc.WordWrap = false;
            // 
            // labelValorDoc
            // 
            this.labelValorDoc.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelValorDoc.CanGrow = false;
            this.labelValorDoc.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelValorDoc.LocationFloat = new DevExpress.Utils.PointFloat(169.7663F, 94.0002F);
            this.labelValorDoc.Name = "labelValorDoc";
            this.labelValorDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelValorDoc.SizeF = new System.Drawing.SizeF(111.6137F, 8.907753F);
            this.labelValorDoc.StylePriority.UseBorders = false;
            this.labelValorDoc.StylePriority.UseFont = false;
            this.labelValorDoc.Text = "(=) Valor do Documento";
            this.labelValorDoc.WordWrap = false;
            // 
            // valor
            // 
            this.valor.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.valor.CanGrow = false;
            this.valor.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.valor")});
            this.valor.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.valor.LocationFloat = new DevExpress.Utils.PointFloat(127.5833F, 102.9078F);
            this.valor.Name = "valor";
            this.valor.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.valor.SizeF = new System.Drawing.SizeF(42.18F, 15F);
            this.valor.StylePriority.UseBorders = false;
            this.valor.StylePriority.UseFont = false;
            this.valor.StylePriority.UseTextAlignment = false;
            this.valor.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            this.valor.WordWrap = false;
            // 
            // labelValor
            // 
            this.labelValor.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelValor.CanGrow = false;
            this.labelValor.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelValor.LocationFloat = new DevExpress.Utils.PointFloat(127.5833F, 94.00015F);
            this.labelValor.Name = "labelValor";
            this.labelValor.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelValor.SizeF = new System.Drawing.SizeF(42.18289F, 8.907753F);
            this.labelValor.StylePriority.UseBorders = false;
            this.labelValor.StylePriority.UseFont = false;
            this.labelValor.Text = "Valor";
            this.labelValor.WordWrap = false;
            // 
            // quantidadeMoeda
            // 
            this.quantidadeMoeda.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.quantidadeMoeda.CanGrow = false;
            this.quantidadeMoeda.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.qtdeMoeda")});
            this.quantidadeMoeda.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.quantidadeMoeda.LocationFloat = new DevExpress.Utils.PointFloat(49.35353F, 102.908F);
            this.quantidadeMoeda.Name = "quantidadeMoeda";
            this.quantidadeMoeda.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.quantidadeMoeda.SizeF = new System.Drawing.SizeF(78.23F, 15F);
            this.quantidadeMoeda.StylePriority.UseBorders = false;
            this.quantidadeMoeda.StylePriority.UseFont = false;
            this.quantidadeMoeda.StylePriority.UseTextAlignment = false;
            this.quantidadeMoeda.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.quantidadeMoeda.WordWrap = false;
            // 
            // labelQuantidadeMoeda
            // 
            this.labelQuantidadeMoeda.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelQuantidadeMoeda.CanGrow = false;
            this.labelQuantidadeMoeda.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelQuantidadeMoeda.LocationFloat = new DevExpress.Utils.PointFloat(49.35353F, 94.00026F);
            this.labelQuantidadeMoeda.Name = "labelQuantidadeMoeda";
            this.labelQuantidadeMoeda.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelQuantidadeMoeda.SizeF = new System.Drawing.SizeF(78.22978F, 8.907753F);
            this.labelQuantidadeMoeda.StylePriority.UseBorders = false;
            this.labelQuantidadeMoeda.StylePriority.UseFont = false;
            this.labelQuantidadeMoeda.Text = "Quantidade moeda";
            this.labelQuantidadeMoeda.WordWrap = false;
            // 
            // especie
            // 
            this.especie.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.especie.CanGrow = false;
            this.especie.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.especieMoeda")});
            this.especie.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.especie.LocationFloat = new DevExpress.Utils.PointFloat(9.999997F, 102.9078F);
            this.especie.Name = "especie";
            this.especie.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.especie.SizeF = new System.Drawing.SizeF(39.35F, 15F);
            this.especie.StylePriority.UseBorders = false;
            this.especie.StylePriority.UseFont = false;
            this.especie.StylePriority.UseTextAlignment = false;
            this.especie.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.especie.WordWrap = false;
            // 
            // labelEspecie
            // 
            this.labelEspecie.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelEspecie.CanGrow = false;
            this.labelEspecie.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelEspecie.LocationFloat = new DevExpress.Utils.PointFloat(9.999997F, 94.00025F);
            this.labelEspecie.Name = "labelEspecie";
            this.labelEspecie.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelEspecie.SizeF = new System.Drawing.SizeF(39.35353F, 8.907745F);
            this.labelEspecie.StylePriority.UseBorders = false;
            this.labelEspecie.StylePriority.UseFont = false;
            this.labelEspecie.Text = "Espécie";
            this.labelEspecie.WordWrap = false;
            // 
            // xrLabel15
            // 
            this.xrLabel15.Borders = ((DevExpress.XtraPrinting.BorderSide)(((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right)
                        | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.xrLabel15.CanGrow = false;
            this.xrLabel15.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel15.LocationFloat = new DevExpress.Utils.PointFloat(642.1965F, 74.90783F);
            this.xrLabel15.Name = "xrLabel15";
            this.xrLabel15.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel15.SizeF = new System.Drawing.SizeF(92.80353F, 19.09225F);
            this.xrLabel15.StylePriority.UseBorders = false;
            this.xrLabel15.StylePriority.UseFont = false;
            this.xrLabel15.WordWrap = false;
            // 
            // xrLabel16
            // 
            this.xrLabel16.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right)));
            this.xrLabel16.Font = new System.Drawing.Font("Arial", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel16.LocationFloat = new DevExpress.Utils.PointFloat(642.1967F, 66.00009F);
            this.xrLabel16.Multiline = true;
            this.xrLabel16.Name = "xrLabel16";
            this.xrLabel16.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel16.SizeF = new System.Drawing.SizeF(92.80334F, 8.907745F);
            this.xrLabel16.StylePriority.UseBorders = false;
            this.xrLabel16.StylePriority.UseFont = false;
            this.xrLabel16.Text = "\r\n";
            // 
            // nossoNumero
            // 
            this.nossoNumero.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.nossoNumero.CanGrow = false;
            this.nossoNumero.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.nossoNumero")});
            this.nossoNumero.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.nossoNumero.LocationFloat = new DevExpress.Utils.PointFloat(439.0976F, 74.90772F);
            this.nossoNumero.Name = "nossoNumero";
            this.nossoNumero.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.nossoNumero.SizeF = new System.Drawing.SizeF(203.0989F, 19.09225F);
            this.nossoNumero.StylePriority.UseBorders = false;
            this.nossoNumero.StylePriority.UseFont = false;
            this.nossoNumero.StylePriority.UseTextAlignment = false;
            this.nossoNumero.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.nossoNumero.WordWrap = false;
            // 
            // labelNossoNumero
            // 
            this.labelNossoNumero.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelNossoNumero.CanGrow = false;
            this.labelNossoNumero.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelNossoNumero.LocationFloat = new DevExpress.Utils.PointFloat(439.0975F, 66.00012F);
            this.labelNossoNumero.Name = "labelNossoNumero";
            this.labelNossoNumero.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelNossoNumero.SizeF = new System.Drawing.SizeF(203.099F, 8.9076F);
            this.labelNossoNumero.StylePriority.UseBorders = false;
            this.labelNossoNumero.StylePriority.UseFont = false;
            this.labelNossoNumero.Text = "Nosso número";
            this.labelNossoNumero.WordWrap = false;
            // 
            // labelPagador
            // 
            this.labelPagador.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelPagador.CanGrow = false;
            this.labelPagador.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelPagador.LocationFloat = new DevExpress.Utils.PointFloat(10F, 66.00002F);
            this.labelPagador.Name = "labelPagador";
            this.labelPagador.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelPagador.SizeF = new System.Drawing.SizeF(429.0975F, 8.9077F);
            this.labelPagador.StylePriority.UseBorders = false;
            this.labelPagador.StylePriority.UseFont = false;
            this.labelPagador.Text = "Pagador";
            this.labelPagador.WordWrap = false;
            // 
            // pagador
            // 
            this.pagador.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.pagador.CanGrow = false;
            this.pagador.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.pagadorCarne")});
            this.pagador.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.pagador.LocationFloat = new DevExpress.Utils.PointFloat(9.999997F, 74.90778F);
            this.pagador.Multiline = true;
            this.pagador.Name = "pagador";
            this.pagador.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.pagador.SizeF = new System.Drawing.SizeF(429.0976F, 19.09225F);
            this.pagador.StylePriority.UseBorders = false;
            this.pagador.StylePriority.UseFont = false;
            // 
            // parcelaPlano
            // 
            this.parcelaPlano.Borders = ((DevExpress.XtraPrinting.BorderSide)(((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right)
                        | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.parcelaPlano.CanGrow = false;
            this.parcelaPlano.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.parcelaPlano")});
            this.parcelaPlano.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.parcelaPlano.LocationFloat = new DevExpress.Utils.PointFloat(657.6321F, 46.90775F);
            this.parcelaPlano.Name = "parcelaPlano";
            this.parcelaPlano.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.parcelaPlano.SizeF = new System.Drawing.SizeF(77.36804F, 19.09225F);
            this.parcelaPlano.StylePriority.UseBorders = false;
            this.parcelaPlano.StylePriority.UseFont = false;
            this.parcelaPlano.StylePriority.UseTextAlignment = false;
            this.parcelaPlano.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.parcelaPlano.WordWrap = false;
            // 
            // labelParcelaPlano
            // 
            this.labelParcelaPlano.Borders = ((DevExpress.XtraPrinting.BorderSide)(((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Top)
                        | DevExpress.XtraPrinting.BorderSide.Right)));
            this.labelParcelaPlano.CanGrow = false;
            this.labelParcelaPlano.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelParcelaPlano.LocationFloat = new DevExpress.Utils.PointFloat(657.6321F, 38.00009F);
            this.labelParcelaPlano.Name = "labelParcelaPlano";
            this.labelParcelaPlano.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelParcelaPlano.SizeF = new System.Drawing.SizeF(77.36798F, 8.907745F);
            this.labelParcelaPlano.StylePriority.UseBorders = false;
            this.labelParcelaPlano.StylePriority.UseFont = false;
            this.labelParcelaPlano.Text = "Parcela/Plano";
            this.labelParcelaPlano.WordWrap = false;
            // 
            // numDoc
            // 
            this.numDoc.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.numDoc.CanGrow = false;
            this.numDoc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.numDoc")});
            this.numDoc.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.numDoc.LocationFloat = new DevExpress.Utils.PointFloat(572.7081F, 46.90783F);
            this.numDoc.Name = "numDoc";
            this.numDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.numDoc.SizeF = new System.Drawing.SizeF(84.92407F, 19.09227F);
            this.numDoc.StylePriority.UseBorders = false;
            this.numDoc.StylePriority.UseFont = false;
            this.numDoc.StylePriority.UseTextAlignment = false;
            this.numDoc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.numDoc.WordWrap = false;
            // 
            // labelNumDoc
            // 
            this.labelNumDoc.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Top)));
            this.labelNumDoc.CanGrow = false;
            this.labelNumDoc.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelNumDoc.LocationFloat = new DevExpress.Utils.PointFloat(572.7081F, 38.00008F);
            this.labelNumDoc.Name = "labelNumDoc";
            this.labelNumDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelNumDoc.SizeF = new System.Drawing.SizeF(84.92401F, 8.907745F);
            this.labelNumDoc.StylePriority.UseBorders = false;
            this.labelNumDoc.StylePriority.UseFont = false;
            this.labelNumDoc.Text = "N° do documento";
            this.labelNumDoc.WordWrap = false;
            // 
            // vencimento
            // 
            this.vencimento.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.vencimento.CanGrow = false;
            this.vencimento.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.vencimento")});
            this.vencimento.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.vencimento.LocationFloat = new DevExpress.Utils.PointFloat(488.2826F, 46.90775F);
            this.vencimento.Name = "vencimento";
            this.vencimento.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.vencimento.SizeF = new System.Drawing.SizeF(84.42548F, 19.09225F);
            this.vencimento.StylePriority.UseBorders = false;
            this.vencimento.StylePriority.UseFont = false;
            this.vencimento.StylePriority.UseTextAlignment = false;
            this.vencimento.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.vencimento.WordWrap = false;
            // 
            // labelVencimento
            // 
            this.labelVencimento.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Top)));
            this.labelVencimento.CanGrow = false;
            this.labelVencimento.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelVencimento.LocationFloat = new DevExpress.Utils.PointFloat(488.2826F, 37.99999F);
            this.labelVencimento.Name = "labelVencimento";
            this.labelVencimento.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelVencimento.SizeF = new System.Drawing.SizeF(84.42548F, 8.907745F);
            this.labelVencimento.StylePriority.UseBorders = false;
            this.labelVencimento.StylePriority.UseFont = false;
            this.labelVencimento.Text = "Vencimento";
            this.labelVencimento.WordWrap = false;
            // 
            // agenciaCod
            // 
            this.agenciaCod.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.agenciaCod.CanGrow = false;
            this.agenciaCod.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.agenciaCod")});
            this.agenciaCod.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.agenciaCod.LocationFloat = new DevExpress.Utils.PointFloat(346.8581F, 46.90777F);
            this.agenciaCod.Name = "agenciaCod";
            this.agenciaCod.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.agenciaCod.SizeF = new System.Drawing.SizeF(141.4245F, 19.09225F);
            this.agenciaCod.StylePriority.UseBorders = false;
            this.agenciaCod.StylePriority.UseFont = false;
            this.agenciaCod.StylePriority.UseTextAlignment = false;
            this.agenciaCod.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.agenciaCod.WordWrap = false;
            // 
            // labelAgenciaCod
            // 
            this.labelAgenciaCod.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Top)));
            this.labelAgenciaCod.CanGrow = false;
            this.labelAgenciaCod.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelAgenciaCod.LocationFloat = new DevExpress.Utils.PointFloat(346.8581F, 38.00002F);
            this.labelAgenciaCod.Name = "labelAgenciaCod";
            this.labelAgenciaCod.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelAgenciaCod.SizeF = new System.Drawing.SizeF(141.4245F, 8.907745F);
            this.labelAgenciaCod.StylePriority.UseBorders = false;
            this.labelAgenciaCod.StylePriority.UseFont = false;
            this.labelAgenciaCod.Text = "Agência/Código do Beneficiário";
            this.labelAgenciaCod.WordWrap = false;
            // 
            // beneficiario
            // 
            this.beneficiario.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.beneficiario.CanGrow = false;
            this.beneficiario.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.beneficiario")});
            this.beneficiario.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.beneficiario.LocationFloat = new DevExpress.Utils.PointFloat(9.99999F, 46.90783F);
            this.beneficiario.Multiline = true;
            this.beneficiario.Name = "beneficiario";
            this.beneficiario.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.beneficiario.SizeF = new System.Drawing.SizeF(336.8581F, 19.09219F);
            this.beneficiario.StylePriority.UseBorders = false;
            this.beneficiario.StylePriority.UseFont = false;
            // 
            // labelBeneficiario
            // 
            this.labelBeneficiario.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Top)));
            this.labelBeneficiario.CanGrow = false;
            this.labelBeneficiario.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelBeneficiario.LocationFloat = new DevExpress.Utils.PointFloat(9.999996F, 37.99997F);
            this.labelBeneficiario.Name = "labelBeneficiario";
            this.labelBeneficiario.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelBeneficiario.SizeF = new System.Drawing.SizeF(336.8581F, 8.907864F);
            this.labelBeneficiario.StylePriority.UseBorders = false;
            this.labelBeneficiario.StylePriority.UseFont = false;
            this.labelBeneficiario.Text = "Beneficiário";
            this.labelBeneficiario.WordWrap = false;
            // 
            // labelNumBanco
            // 
            this.labelNumBanco.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.labelNumBanco.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelNumBanco.LocationFloat = new DevExpress.Utils.PointFloat(128F, 10F);
            this.labelNumBanco.Name = "labelNumBanco";
            this.labelNumBanco.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelNumBanco.SizeF = new System.Drawing.SizeF(41.76628F, 8.907743F);
            this.labelNumBanco.StylePriority.UseBorders = false;
            this.labelNumBanco.StylePriority.UseFont = false;
            this.labelNumBanco.Text = "Banco";
            // 
            // numBanco
            // 
            this.numBanco.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.numBanco.CanGrow = false;
            this.numBanco.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.numBancoDigito")});
            this.numBanco.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.numBanco.LocationFloat = new DevExpress.Utils.PointFloat(128F, 18.90775F);
            this.numBanco.Name = "numBanco";
            this.numBanco.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.numBanco.SizeF = new System.Drawing.SizeF(41.76628F, 19.09225F);
            this.numBanco.StylePriority.UseBorders = false;
            this.numBanco.StylePriority.UseFont = false;
            this.numBanco.StylePriority.UseTextAlignment = false;
            this.numBanco.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelRecibo
            // 
            this.labelRecibo.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelRecibo.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelRecibo.LocationFloat = new DevExpress.Utils.PointFloat(169.77F, 10F);
            this.labelRecibo.Multiline = true;
            this.labelRecibo.Name = "labelRecibo";
            this.labelRecibo.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelRecibo.SizeF = new System.Drawing.SizeF(39.27367F, 28F);
            this.labelRecibo.StylePriority.UseBorders = false;
            this.labelRecibo.StylePriority.UseFont = false;
            this.labelRecibo.Text = "Recibo \r\ndo Pagador";
            // 
            // logoBoleto
            // 
            this.logoBoleto.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.logoBoleto.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Image", null, "Boleto.logoBanco")});
            this.logoBoleto.LocationFloat = new DevExpress.Utils.PointFloat(9.999997F, 10F);
            this.logoBoleto.Name = "logoBoleto";
            this.logoBoleto.SizeF = new System.Drawing.SizeF(118F, 28F);
            this.logoBoleto.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage;
            this.logoBoleto.StylePriority.UseBorders = false;
            // 
            // CarneHorizontalReport
            // 
            this.Bands.AddRange(new DevExpress.XtraReports.UI.Band[] {
            this.Cabecario,
            this.Detalhes,
            this.FimPagina,
            this.Rodape,
            this.DetailReport});
            this.CarregarControles = false;
            this.ComponentStorage.AddRange(new System.ComponentModel.IComponent[] {
            this.UAUDataSource});
            this.DataMember = "Boleto";
            this.FilterString = "[seuNumero] = ?pSeuNumero And [numBanco] = ?pNumBanco";
            this.Margins = new System.Drawing.Printing.Margins(33, 49, 0, 0);
            this.RemoverCabecario = true;
            this.RemoverRodape = true;
            this.Version = "17.1";
            this.Controls.SetChildIndex(this.DetailReport, 0);
            this.Controls.SetChildIndex(this.Rodape, 0);
            this.Controls.SetChildIndex(this.FimPagina, 0);
            this.Controls.SetChildIndex(this.Detalhes, 0);
            this.Controls.SetChildIndex(this.Cabecario, 0);
            ((System.ComponentModel.ISupportInitialize)(this.UAUDataSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTable1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }
        #endregion

        /// <summary>
        /// Disposes the designer container when it is non-null and then defers to the base report.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
