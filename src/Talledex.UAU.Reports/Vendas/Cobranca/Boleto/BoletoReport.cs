/*
 * Turns a table of payment-slip rows into a printable report with one slip per page. Carregar
 * takes the DataTable stored under "DadosBoleto" and passes it to PreencherDadosBoleto. That
 * method converts each row into a BoletoDetailModelReport: it formats dates and amounts, chooses
 * the bank code and beneficiary, and loads the QR or work image and the bank logo. The finished
 * model goes first to a freshly built sub-report and then to StartReport. The designer bindings in
 * InitializeComponent read that model's "Boleto" list by property name, and each slip passes its
 * seuNumero and numBanco to the sub-report as parameters.
 */
#region using

using DevExpress.XtraReports.UI;
using Talledex.UAU.Interfaces.Infra.GerenciadorArquivos.ImageFiles;
using Talledex.UAU.Reports.Core.BaseReports;
using Talledex.UAU.Reports.Imagens;
using Talledex.UAU.Reports.Vendas.Cobranca.Boleto.Modelos;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Text;
using Talledex.UAU.Injector.Clientes;
using Image = System.Drawing.Image;

#endregion

namespace Talledex.UAU.Reports.Vendas.Cobranca.Boleto
{
    /// <summary>
    /// Payment slip report. Each entry in the Boleto list fills one Detail band, and every entry
    /// after the first starts a new page. Header and footer bands are hidden, so each page holds
    /// only the slip and its sub-report.
    /// </summary>
    public class BoletoReport : UAUReportsObject
    {
        #region Campos

        private IContainer components;
        private DetailReportBand DetailReport;
        private DetailBand Detail;
        /// <summary>
        /// Sits at the bottom of each Detail band. Its pSeuNumero and pNumBanco parameters are
        /// bound to the current entry's seuNumero and numBanco, and CarregarSubBoleto replaces its
        /// ReportSource at load time.
        /// </summary>
        private XRSubreport subBoleto;
        /// <summary>
        /// Hidden int parameters that default to 0. The report-level FilterString refers to them as
        /// ?pNumBanco and ?pSeuNumero.
        /// </summary>
        private DevExpress.XtraReports.Parameters.Parameter pNumBanco;
        private DevExpress.XtraReports.Parameters.Parameter pSeuNumero;
        /// <summary>
        /// Bound to Boleto.imagemObra and stretched across the full slip width. It prints blank
        /// when that field was left unset.
        /// </summary>
        private XRPictureBox imagemObra;
        /// <summary>
        /// Bound to Boleto.qrCode_Obra and zoomed to fit, so both the 152x152 generated code and a
        /// configured image of any size keep their aspect ratio.
        /// </summary>
        private XRPictureBox imagemObraQrCode;
        private XRPictureBox imagemTesoura;
        private XRPictureBox logoBoleto;
        private XRLabel labelLocalPagamento;
        private XRLabel localPagamento;
        private XRLabel labelBeneficiario;
        private XRLabel labelLinhaDigitavel;
        /// <summary>
        /// Bound to numBancoDigito rather than numBanco, which is why a "301-8" code prints with
        /// its suffix here.
        /// </summary>
        private XRLabel labelNumBanco;
        private XRLabel beneficiario;
        /// <summary>
        /// Bound to cnpjCpfAval, so this box shows the CGCForm_emp column rather than the payer's
        /// Cpf_Pes.
        /// </summary>
        private XRLabel cpfCnpjPagador;
        private XRLabel labelCnpjCpfPag;
        private XRLabel labelDataDoc;
        private XRLabel dataDoc;
        private XRLabel labelNumDoc;
        private XRLabel numDoc;
        private XRLabel labelEspecieDoc;
        private XRLabel especieDoc;
        private XRLabel labelAceite;
        private XRLabel aceite;
        private XRLabel labelDataProc;
        private XRLabel dataProc;
        private XRLabel labelValor;
        private XRLabel valor;
        private XRLabel labelQtdeMoeda;
        private XRLabel qtdeMoeda;
        private XRLabel instrucoes;
        private XRLabel labelEspecieMoeda;
        private XRLabel especieMoeda;
        private XRLabel labelCarteira;
        private XRLabel labelUsoBanco;
        private XRLabel carteira;
        private XRLabel usoBanco;
        private XRLabel labelVencimento;
        private XRLabel vencimento;
        private XRLabel labelAgenciaCod;
        private XRLabel agenciaCod;
        private XRLabel labelNossoNumero;
        private XRLabel nossoNumero;
        private XRLabel labelValorDoc;
        private XRLabel valorDoc;
        private XRLabel labelDesconto;
        private XRLabel desconto;
        private XRLabel labelOutrasDedAbat;
        private XRLabel outrasDedAbat;
        private XRLabel labelMoraMultaJuros;
        private XRLabel moraMultaJuros;
        private XRLabel labelOutrosAcresc;
        private XRLabel outrosAcresc;
        private XRLabel labelValorCobrado;
        private XRLabel valorCobrado;
        private XRLabel labelPagador;
        private XRLabel labelCnpjCpf;
        private XRLabel cnpjCpf;
        private XRLabel pagador;
        private XRLabel labelSacadorAval;
        private XRLabel sacadorAval;
        private XRLabel labelCnpjCpfAval;
        private XRLabel cnpjCpfAval;
        private XRLabel labelCodBaixa;
        private XRLabel codBaixa;
        private XRLabel labelAutenticacao;
        private XRLabel xrLabel1;

        #endregion

        #region Construtor

        /// <summary>
        /// Only builds the bands and bindings. Carregar must still be called before the report has
        /// any data to render.
        /// </summary>
        public BoletoReport()
        {
            InitializeComponent();
        }

        #endregion

        #region Propriedades

        public override string TituloReport => "Boleto";

        #endregion

        #region Metodos

        /// <summary>
        /// The sub-report is loaded from the same model before StartReport, so its data is ready
        /// when the detail bands bind their parameters.
        /// </summary>
        public override void Carregar(Dictionary<string, object> parametros)
        {
            // The sub-report receives the built model, not the raw DataTable, under the same key
            // "DadosBoleto".
            var dados = new Dictionary<string, object>();
            var dadosBoleto = new BoletoModelReport();
            dadosBoleto = PreencherDadosBoleto(parametros);

            var con = dadosBoleto;
            dados.Add("DadosBoleto", con);
            CarregarSubBoleto(dados);

            // dadosBoleto is the same instance handed to the sub-report above, so both reports
            // read one set of entries.
            StartReport(dadosBoleto);
        }

        /// <summary>
        /// DataMember "Boleto" must match the list name used in the sub-report bindings. It is
        /// reset here because ReportSource is replaced.
        /// </summary>
        public void CarregarSubBoleto(Dictionary<string, object> parametros)
        {
            try
            {
                // A new sub-report is loaded on each call, and the instance created in
                // InitializeComponent is discarded when ReportSource is reassigned.
                var boleto = new BoletoSubReport();
                boleto.Carregar(parametros);
                subBoleto.ReportSource = boleto;
                subBoleto.ReportSource.DataMember = "Boleto";
            }
            catch (Exception erro)
            {
                throw erro;
            }
        }

        /// <summary>
        /// Builds one detail entry per row of the "DadosBoleto" table, keeping row order. Any parse
        /// error ends the whole load.
        /// </summary>
        private BoletoModelReport PreencherDadosBoleto(Dictionary<string, object> parametros)
        {
            var dadosBoletos = new BoletoModelReport();
            try
            {
                // Created once per load and reused to generate every row's QR image.
                var teste = FabricaServicos.CriarInstanciaObjeto<IUAUImage>();

                // parametros must hold a DataTable under "DadosBoleto". A missing key throws
                // KeyNotFoundException and any other type throws InvalidCastException, both
                // rethrown. An empty table yields a model with an empty Boleto list.
                foreach (DataRow item in ((DataTable)parametros["DadosBoleto"]).Rows)
                {
                    var boletoDetail = new BoletoDetailModelReport();

                    // A DBNull column becomes an empty string through ToString, so a null
                    // instant-payment column counts as "no QR text".
                    var qrCode = item["PixCopiaCola_bhc"].ToString();

                    boletoDetail.aceite = item["Aceite_bol"].ToString();
                    boletoDetail.agenciaCod = item["AgCodCed_bol"].ToString();
                    boletoDetail.beneficiario = PreencherDadosBeneficiario(item);
                    boletoDetail.beneficiarioEndereco = PreencherDadosBeneficiario(item);
                    boletoDetail.carteira = item["Carteira_bol"].ToString();
                    // The company CGCForm_emp column feeds both cnpjCpfAval and
                    // cpfCnpjBeneficiario, while the payer's own document comes from Cpf_Pes on
                    // the next line.
                    boletoDetail.cnpjCpfAval = item["CGCForm_emp"].ToString();
                    boletoDetail.cnpjCpfPag = item["Cpf_Pes"].ToString();
                    boletoDetail.cpfCnpjBeneficiario = item["CGCForm_emp"].ToString();
                    // Dates are parsed in the current culture and always printed as
                    // day/month/year.
                    boletoDetail.dataDoc = DateTime.Parse(item["DataGera_bol"].ToString()).ToString("dd/MM/yyyy");
                    boletoDetail.dataProc = DateTime.Parse(item["DataEmis_Bol"].ToString()).ToString("dd/MM/yyyy");
                    // Each amount column goes through FormatarValor, so a zero discount,
                    // deduction, surcharge or charged value prints as an empty box.
                    boletoDetail.desconto = FormatarValor(item["ValDesconto_bol"].ToString());
                    boletoDetail.especieDoc = item["EspecieDoc_Bol"].ToString();
                    boletoDetail.especieMoeda = item["Especie_Bol"].ToString();
                    boletoDetail.instrucoes = item["InstrucaoImp_Bol"].ToString();
                    boletoDetail.linhaDigitavel = item["LinhaDigitavel_Bol"].ToString();
                    boletoDetail.localPagamento = item["LocalPgto_bol"].ToString();
                    boletoDetail.moraMultaJuros = FormatarValor(item["ValMoraMulta_Bol"].ToString());
                    boletoDetail.nossoNumero = item["NossoNum_Bol"].ToString();
                    // seuNumero must be a whole number. An empty or non-numeric value throws and
                    // aborts the whole report, because the exception is rethrown.
                    boletoDetail.seuNumero = long.Parse(item["SeuNum_Bol"].ToString());
                    boletoDetail.numDoc = item["NumDoc_Bol"].ToString();
                    boletoDetail.outrasDedAbat = FormatarValor(item["ValDeducao_Bol"].ToString());
                    boletoDetail.outrosAcresc = FormatarValor(item["ValAcrescimo_Bol"].ToString());
                    boletoDetail.pagador = PreencherDadosPagador(item);
                    // Printed under "Beneficiário Final" from the company description, the same
                    // column PreencherDadosBeneficiario reads.
                    boletoDetail.sacadorAval = item["Desc_emp"].ToString();
                    boletoDetail.usoBanco = item["UsoBanco_Bol"].ToString();
                    // The "(x) Valor" box is always printed empty.
                    boletoDetail.valor = "";
                    boletoDetail.valorCobrado =
                        FormatarValor(item["ValCobrado_bol"].ToString());
                    boletoDetail.valorDoc = FormatarValor(item["ValDoc_Bol"].ToString());

                    boletoDetail.vencimento = DateTime.Parse(item["DataVenc_bol"].ToString()).ToString("dd/MM/yyyy");
                    boletoDetail.codigoBarras = item["CodigoDeBarras_Bol"].ToString();

                    // A non-empty Ididc_bol changes the source of the bank code and beneficiary.
                    // With it, the code comes from the first three characters of the barcode line
                    // and the beneficiary is the company description. Without it, both come from
                    // the Banco_Bol and CedenteRemessa_bol columns.
                    if (item["Ididc_bol"].ToString() != "")
                    {
                        boletoDetail.numBancoDigito = ObterBancoLinhaDigitavel(boletoDetail.linhaDigitavel);
                        // Only the first three characters are taken, so the "-8" suffix is
                        // dropped. For example, "301-8" gives 301. numBanco chooses the logo and,
                        // with seuNumero, the sub-report rows.
                        boletoDetail.numBanco = Convert.ToInt32(boletoDetail.numBancoDigito.Substring(0, 3));
                        boletoDetail.beneficiario = PreencherDadosBeneficiario(item);
                        boletoDetail.beneficiarioEndereco = PreencherDadosBeneficiario(item);
                    }
                    else
                    {
                        // Banco_Bol must be numeric here. An empty or non-numeric value makes
                        // Convert.ToInt32 throw FormatException, which aborts the load.
                        boletoDetail.numBancoDigito = item["Banco_Bol"].ToString();
                        boletoDetail.numBanco = Convert.ToInt32(item["Banco_Bol"].ToString());
                        boletoDetail.beneficiario = item["CedenteRemessa_bol"].ToString();
                        boletoDetail.beneficiarioEndereco = item["CedenteRemessa_bol"].ToString();
                    }


                    // A non-empty instant-payment text is drawn as a 152x152 QR image at 96 dpi.
                    // Otherwise the configured image "WImagemBoleto1-<obra>" is used. If that file
                    // fails to load, the field stays unset and the box prints blank.
                    if (qrCode != "")
                    {
                        // The generated image is disposed when the using block ends, after new
                        // Bitmap has copied it, so the model keeps its own bitmap.
                        using (var imagemQrCode = teste.CreateQRCodeImageFromText(qrCode, 152, 152, 96))
                            boletoDetail.qrCode_Obra = new Bitmap(imagemQrCode);
                    }
                    else
                    {
                        // The configuration key combines the work code from ObraPrc_Rea with the
                        // company code from Codigo_emp. Each call runs a database query, so a row
                        // without QR text costs two lookups and a row with QR text costs one.
                        var pathQrCode = ObterCaminhoImagemObra(item["Codigo_emp"].ToString(),
                            item["ObraPrc_Rea"].ToString(), "WImagemBoleto1");
                        if (pathQrCode != "")
                        {
                            try
                            {
                                boletoDetail.qrCode_Obra = new Bitmap(pathQrCode);
                            }
                            catch (Exception)
                            {
                                // ignored
                            }
                        }
                    }

                    // CARREGA IMAGEM DA OBRA (WImagemBoleto0-Codigo)
                    var path = ObterCaminhoImagemObra(item["Codigo_emp"].ToString(), item["ObraPrc_Rea"].ToString(),
                        "WImagemBoleto0");
                    // An empty path means no configuration row was found. A load failure is
                    // swallowed so one bad image does not stop the whole batch.
                    if (path != "")
                    {
                        try
                        {
                            boletoDetail.imagemObra = new Bitmap(path);
                        }
                        catch (Exception)
                        {
                            // ignored
                        }
                    }


                    // The logo is chosen by numBanco, so it must be set after the bank branch
                    // above.
                    boletoDetail.logoBanco = ImagensHelpers.GetLogoBanco(boletoDetail.numBanco);


                    // Entries keep the table's row order, and each one becomes one Detail band and
                    // therefore one page.
                    dadosBoletos.Boleto.Add(boletoDetail);
                }
            }
            catch (Exception e)
            {
                // Any exception from the loop, including a bad date, amount or bank code in a
                // single row, stops the whole report and returns no partial model.
                throw e;
            }

            return dadosBoletos;
        }

        /// <summary>
        /// Payer block in three lines: name, street line, and city/state/postal code. It relies on
        /// the pagador label being Multiline. Null columns concatenate as empty text.
        /// </summary>
        string PreencherDadosPagador(DataRow item)
        {
            // The lines are joined with single spaces, so empty parts leave doubled spaces. For
            // example, street "Rua A", number "10", an empty complement and district "Centro" give
            // the second line "Rua A 10  Centro ".
            return item["Nome_pes"] + "\n" + item["Endereco_pend"] + " " + item["NumEnd_pend"] + " " +
                   item["ComplEndereco_pend"] + " " + item["Bairro_pend"] + " \n" +
                   item["Cidade_pend"] + " " + item["UF_pend"] + " " + item["CEP_pend"];
        }

        /// <summary>
        /// Uses the company description as the beneficiary text.
        /// </summary>
        string PreencherDadosBeneficiario(DataRow item)
        {
            // A DBNull Desc_emp yields an empty string through ToString.
            return item["Desc_emp"].ToString() ?? "";
        }

        /// <summary>
        /// Builds a configuration key such as codigoImagem "WImagemBoleto0" plus codObra "12",
        /// giving "WImagemBoleto0-12". Single quotes are doubled before being put into the SQL
        /// text. A non-numeric company code throws in int.Parse. Only the first matching row is
        /// read; with no rows the result is an empty string.
        /// </summary>
        private string ObterCaminhoImagemObra(string codEmpresa, string codObra, string codigoImagem)
        {
            var sql = new StringBuilder();
            var codigoBuscaImagem = (codigoImagem + "-" + codObra).Replace("'", "''");
            sql.Append("SELECT Valor_cfg FROM ConfigEmpresas " +
                       "WHERE " +
                       "CodEmp_cfg = " + int.Parse(codEmpresa) + " AND " +
                       "Configuracao_cfg = '" + codigoBuscaImagem + "'");

            // The query text is built per call with the company code already parsed as an integer
            // and the configuration key quote-escaped.
            var dt = ReportsConnectionSQL.SQLExecuteToDataTable(sql.ToString(), "configEmp");

            if (dt.Rows.Count > 0)
                return dt.Rows[0][0].ToString();
            return string.Empty;
        }

        /// <summary>
        /// Zero returns an empty string, so that amount prints blank instead of "0.00". Other
        /// values get two decimals, for example "12.5" becomes "12.50". Parsing follows the current
        /// culture, and non-numeric or empty input throws.
        /// </summary>
        private string FormatarValor(string row)
        {
            // The zero test is done on a double and the formatting on a decimal. Both parse in the
            // current culture, so under a comma-decimal culture "0,00" is blank and "12,5" prints
            // as "12,50".
            if (Convert.ToDouble(row) == 0)
                return "";

            return Convert.ToDecimal(row).ToString("F2");
        }

        /// <summary>
        /// Returns the first three characters of the barcode line. Only "301" gets the "-8" suffix,
        /// which the bank number label then shows. A line shorter than three characters throws.
        /// </summary>
        private string ObterBancoLinhaDigitavel(string linhaDigitavel)
        {
            // Substring throws ArgumentOutOfRangeException for a null-safe but short line, such as
            // one of two characters. A line starting "001" returns "001" unchanged.
            var banco = linhaDigitavel.Substring(0, 3);
            if (banco == "301")
                banco = banco + "-8";
            return banco;
        }

        /// <summary>
        /// Keeps the base logo behaviour as is. The bank logo on each slip comes from the logoBanco
        /// binding, not from this method.
        /// </summary>
        protected override void ObterLogoMarca()
        {
            base.ObterLogoMarca();
        }

        protected override void Dispose(bool disposing)
        {
            // components is disposed only when it was assigned and only on an explicit Dispose,
            // never from a finalizer path.
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #endregion

        #region Designer

        /// <summary>
        /// Every "Boleto.&lt;name&gt;" binding string here must match a property of
        /// BoletoDetailModelReport, because renaming a model property silently blanks its label.
        /// The base header and footer bands are collapsed to zero height and hidden. DetailReport
        /// iterates the "Boleto" list and breaks the page before every entry except the first. The
        /// report-level FilterString compares each entry's seuNumero and numBanco with the two
        /// hidden parameters, which start at 0.
        /// </summary>
        private void InitializeComponent()
        {
            var resources = new ComponentResourceManager(typeof(BoletoReport));
            this.DetailReport = new DevExpress.XtraReports.UI.DetailReportBand();
            this.Detail = new DevExpress.XtraReports.UI.DetailBand();
            this.imagemObra = new DevExpress.XtraReports.UI.XRPictureBox();
            this.imagemObraQrCode = new DevExpress.XtraReports.UI.XRPictureBox();
            this.imagemTesoura = new DevExpress.XtraReports.UI.XRPictureBox();
            this.logoBoleto = new DevExpress.XtraReports.UI.XRPictureBox();
            this.labelLocalPagamento = new DevExpress.XtraReports.UI.XRLabel();
            this.localPagamento = new DevExpress.XtraReports.UI.XRLabel();
            this.labelBeneficiario = new DevExpress.XtraReports.UI.XRLabel();
            this.labelLinhaDigitavel = new DevExpress.XtraReports.UI.XRLabel();
            this.labelNumBanco = new DevExpress.XtraReports.UI.XRLabel();
            this.beneficiario = new DevExpress.XtraReports.UI.XRLabel();
            this.cpfCnpjPagador = new DevExpress.XtraReports.UI.XRLabel();
            this.labelCnpjCpfPag = new DevExpress.XtraReports.UI.XRLabel();
            this.labelDataDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.dataDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.labelNumDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.numDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.labelEspecieDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.especieDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.labelAceite = new DevExpress.XtraReports.UI.XRLabel();
            this.aceite = new DevExpress.XtraReports.UI.XRLabel();
            this.labelDataProc = new DevExpress.XtraReports.UI.XRLabel();
            this.dataProc = new DevExpress.XtraReports.UI.XRLabel();
            this.labelValor = new DevExpress.XtraReports.UI.XRLabel();
            this.valor = new DevExpress.XtraReports.UI.XRLabel();
            this.labelQtdeMoeda = new DevExpress.XtraReports.UI.XRLabel();
            this.qtdeMoeda = new DevExpress.XtraReports.UI.XRLabel();
            this.instrucoes = new DevExpress.XtraReports.UI.XRLabel();
            this.labelEspecieMoeda = new DevExpress.XtraReports.UI.XRLabel();
            this.especieMoeda = new DevExpress.XtraReports.UI.XRLabel();
            this.labelCarteira = new DevExpress.XtraReports.UI.XRLabel();
            this.labelUsoBanco = new DevExpress.XtraReports.UI.XRLabel();
            this.carteira = new DevExpress.XtraReports.UI.XRLabel();
            this.usoBanco = new DevExpress.XtraReports.UI.XRLabel();
            this.labelVencimento = new DevExpress.XtraReports.UI.XRLabel();
            this.vencimento = new DevExpress.XtraReports.UI.XRLabel();
            this.labelAgenciaCod = new DevExpress.XtraReports.UI.XRLabel();
            this.agenciaCod = new DevExpress.XtraReports.UI.XRLabel();
            this.labelNossoNumero = new DevExpress.XtraReports.UI.XRLabel();
            this.nossoNumero = new DevExpress.XtraReports.UI.XRLabel();
            this.labelValorDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.valorDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.labelDesconto = new DevExpress.XtraReports.UI.XRLabel();
            this.desconto = new DevExpress.XtraReports.UI.XRLabel();
            this.labelOutrasDedAbat = new DevExpress.XtraReports.UI.XRLabel();
            this.outrasDedAbat = new DevExpress.XtraReports.UI.XRLabel();
            this.labelMoraMultaJuros = new DevExpress.XtraReports.UI.XRLabel();
            this.moraMultaJuros = new DevExpress.XtraReports.UI.XRLabel();
            this.labelOutrosAcresc = new DevExpress.XtraReports.UI.XRLabel();
            this.outrosAcresc = new DevExpress.XtraReports.UI.XRLabel();
            this.labelValorCobrado = new DevExpress.XtraReports.UI.XRLabel();
            this.valorCobrado = new DevExpress.XtraReports.UI.XRLabel();
            this.labelPagador = new DevExpress.XtraReports.UI.XRLabel();
            this.labelCnpjCpf = new DevExpress.XtraReports.UI.XRLabel();
            this.cnpjCpf = new DevExpress.XtraReports.UI.XRLabel();
            this.pagador = new DevExpress.XtraReports.UI.XRLabel();
            this.labelSacadorAval = new DevExpress.XtraReports.UI.XRLabel();
            this.sacadorAval = new DevExpress.XtraReports.UI.XRLabel();
            this.labelCnpjCpfAval = new DevExpress.XtraReports.UI.XRLabel();
            this.cnpjCpfAval = new DevExpress.XtraReports.UI.XRLabel();
            this.labelCodBaixa = new DevExpress.XtraReports.UI.XRLabel();
            this.codBaixa = new DevExpress.XtraReports.UI.XRLabel();
            this.labelAutenticacao = new DevExpress.XtraReports.UI.XRLabel();
            this.subBoleto = new DevExpress.XtraReports.UI.XRSubreport();
            this.pNumBanco = new DevExpress.XtraReports.Parameters.Parameter();
            this.pSeuNumero = new DevExpress.XtraReports.Parameters.Parameter();
            this.xrLabel1 = new DevExpress.XtraReports.UI.XRLabel();
            ((ISupportInitialize)(this.UAUDataSource)).BeginInit();
            ((ISupportInitialize)(this.xrTable1)).BeginInit();
            ((ISupportInitialize)(this)).BeginInit();
            // 
            // UAUDataSource
            // 
            this.UAUDataSource.DataSource = typeof(BoletoModelReport);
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
            this.Detalhes.Expanded = false;
            this.Detalhes.HeightF = 0F;
            this.Detalhes.Visible = false;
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
            // xrlCabecarioLine
            // 
            this.xrlCabecarioLine.Visible = false;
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
            this.DetailReport.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.DetailReport.PageBreak = DevExpress.XtraReports.UI.PageBreak.BeforeBandExceptFirstEntry;
            // 
            // Detail
            // 
            this.Detail.Controls.AddRange(new DevExpress.XtraReports.UI.XRControl[] {
            this.xrLabel1,
            this.imagemObra,
            this.imagemObraQrCode,
            this.imagemTesoura,
            this.logoBoleto,
            this.labelLocalPagamento,
            this.localPagamento,
            this.labelBeneficiario,
            this.labelLinhaDigitavel,
            this.labelNumBanco,
            this.beneficiario,
            this.cpfCnpjPagador,
            this.labelCnpjCpfPag,
            this.labelDataDoc,
            this.dataDoc,
            this.labelNumDoc,
            this.numDoc,
            this.labelEspecieDoc,
            this.especieDoc,
            this.labelAceite,
            this.aceite,
            this.labelDataProc,
            this.dataProc,
            this.labelValor,
            this.valor,
            this.labelQtdeMoeda,
            this.qtdeMoeda,
            this.instrucoes,
            this.labelEspecieMoeda,
            this.especieMoeda,
            this.labelCarteira,
            this.labelUsoBanco,
            this.carteira,
            this.usoBanco,
            this.labelVencimento,
            this.vencimento,
            this.labelAgenciaCod,
            this.agenciaCod,
            this.labelNossoNumero,
            this.nossoNumero,
            this.labelValorDoc,
            this.valorDoc,
            this.labelDesconto,
            this.desconto,
            this.labelOutrasDedAbat,
            this.outrasDedAbat,
            this.labelMoraMultaJuros,
            this.moraMultaJuros,
            this.labelOutrosAcresc,
            this.outrosAcresc,
            this.labelValorCobrado,
            this.valorCobrado,
            this.labelPagador,
            this.labelCnpjCpf,
            this.cnpjCpf,
            this.pagador,
            this.labelSacadorAval,
            this.sacadorAval,
            this.labelCnpjCpfAval,
            this.cnpjCpfAval,
            this.labelCodBaixa,
            this.codBaixa,
            this.labelAutenticacao,
            this.subBoleto});
            this.Detail.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.Detail.HeightF = 774.5741F;
            this.Detail.Name = "Detail";
            this.Detail.PageBreak = DevExpress.XtraReports.UI.PageBreak.BeforeBandExceptFirstEntry;
            this.Detail.StylePriority.UseFont = false;
            // 
            // imagemObra
            // 
            this.imagemObra.Borders = DevExpress.XtraPrinting.BorderSide.All;
            this.imagemObra.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Image", null, "Boleto.imagemObra")});
            this.imagemObra.LocationFloat = new DevExpress.Utils.PointFloat(0F, 32.66636F);
            this.imagemObra.Name = "imagemObra";
            this.imagemObra.SizeF = new System.Drawing.SizeF(730.6232F, 158F);
            this.imagemObra.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage;
            this.imagemObra.StylePriority.UseBorders = false;
            this.imagemObra.StylePriority.UsePadding = false;
            // 
            // imagemObraQrCode
            // 
            this.imagemObraQrCode.Borders = ((DevExpress.XtraPrinting.BorderSide)(((DevExpress.XtraPrinting.BorderSide.Top | DevExpress.XtraPrinting.BorderSide.Right)
            | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.imagemObraQrCode.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Image", null, "Boleto.qrCode_Obra")});
            this.imagemObraQrCode.ImageAlignment = DevExpress.XtraPrinting.ImageAlignment.MiddleCenter;
            this.imagemObraQrCode.LocationFloat = new DevExpress.Utils.PointFloat(532.6254F, 247.0079F);
            this.imagemObraQrCode.Name = "imagemObraQrCode";
            this.imagemObraQrCode.SizeF = new System.Drawing.SizeF(198F, 162.5833F);
            this.imagemObraQrCode.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage;
            this.imagemObraQrCode.StylePriority.UseBorders = false;
            // 
            // imagemTesoura
            // 
            this.imagemTesoura.Image = ((Image)(resources.GetObject("imagemTesoura.Image")));
            this.imagemTesoura.LocationFloat = new DevExpress.Utils.PointFloat(0F, 719.0698F);
            this.imagemTesoura.Name = "imagemTesoura";
            this.imagemTesoura.SizeF = new System.Drawing.SizeF(730.6232F, 20.91669F);
            this.imagemTesoura.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage;
            // 
            // logoBoleto
            // 
            this.logoBoleto.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.logoBoleto.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Image", null, "Boleto.logoBanco")});
            this.logoBoleto.LocationFloat = new DevExpress.Utils.PointFloat(0F, 219.008F);
            this.logoBoleto.Name = "logoBoleto";
            this.logoBoleto.SizeF = new System.Drawing.SizeF(128F, 28F);
            this.logoBoleto.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage;
            this.logoBoleto.StylePriority.UseBorders = false;
            // 
            // labelLocalPagamento
            // 
            this.labelLocalPagamento.Borders = ((DevExpress.XtraPrinting.BorderSide)(((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Top)
            | DevExpress.XtraPrinting.BorderSide.Right)));
            this.labelLocalPagamento.CanGrow = false;
            this.labelLocalPagamento.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelLocalPagamento.LocationFloat = new DevExpress.Utils.PointFloat(0F, 247.0081F);
            this.labelLocalPagamento.Name = "labelLocalPagamento";
            this.labelLocalPagamento.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelLocalPagamento.SizeF = new System.Drawing.SizeF(532.6235F, 9.519592F);
            this.labelLocalPagamento.StylePriority.UseBorders = false;
            this.labelLocalPagamento.StylePriority.UseFont = false;
            this.labelLocalPagamento.Text = "Local de Pagamento";
            // 
            // localPagamento
            // 
            this.localPagamento.Borders = ((DevExpress.XtraPrinting.BorderSide)(((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right)
            | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.localPagamento.CanGrow = false;
            this.localPagamento.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.localPagamento")});
            this.localPagamento.Font = new System.Drawing.Font("Courier New", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.localPagamento.LocationFloat = new DevExpress.Utils.PointFloat(0F, 256.5276F);
            this.localPagamento.Name = "localPagamento";
            this.localPagamento.Padding = new DevExpress.XtraPrinting.PaddingInfo(4, 0, 0, 0, 100F);
            this.localPagamento.SizeF = new System.Drawing.SizeF(532.62F, 34F);
            this.localPagamento.StylePriority.UseBorders = false;
            this.localPagamento.StylePriority.UseFont = false;
            this.localPagamento.StylePriority.UsePadding = false;
            this.localPagamento.Text = "localPagamento";
            // 
            // labelBeneficiario
            // 
            this.labelBeneficiario.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right)));
            this.labelBeneficiario.CanGrow = false;
            this.labelBeneficiario.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelBeneficiario.LocationFloat = new DevExpress.Utils.PointFloat(0F, 290.5277F);
            this.labelBeneficiario.Name = "labelBeneficiario";
            this.labelBeneficiario.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelBeneficiario.SizeF = new System.Drawing.SizeF(435.0035F, 9F);
            this.labelBeneficiario.StylePriority.UseBorders = false;
            this.labelBeneficiario.StylePriority.UseFont = false;
            this.labelBeneficiario.Text = "Beneficiario";
            // 
            // labelLinhaDigitavel
            // 
            this.labelLinhaDigitavel.CanGrow = false;
            this.labelLinhaDigitavel.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.linhaDigitavel")});
            this.labelLinhaDigitavel.Font = new System.Drawing.Font("Times New Roman", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelLinhaDigitavel.LocationFloat = new DevExpress.Utils.PointFloat(198.9997F, 219.008F);
            this.labelLinhaDigitavel.Name = "labelLinhaDigitavel";
            this.labelLinhaDigitavel.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelLinhaDigitavel.SizeF = new System.Drawing.SizeF(531.6234F, 28F);
            this.labelLinhaDigitavel.StylePriority.UseFont = false;
            this.labelLinhaDigitavel.StylePriority.UseTextAlignment = false;
            this.labelLinhaDigitavel.Text = "linhaDigitavel";
            this.labelLinhaDigitavel.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelNumBanco
            // 
            this.labelNumBanco.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelNumBanco.CanGrow = false;
            this.labelNumBanco.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.numBancoDigito")});
            this.labelNumBanco.Font = new System.Drawing.Font("Arial", 18F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
            this.labelNumBanco.LocationFloat = new DevExpress.Utils.PointFloat(127.9999F, 219.008F);
            this.labelNumBanco.Name = "labelNumBanco";
            this.labelNumBanco.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.labelNumBanco.SizeF = new System.Drawing.SizeF(70F, 28F);
            this.labelNumBanco.StylePriority.UseBorders = false;
            this.labelNumBanco.StylePriority.UseFont = false;
            this.labelNumBanco.StylePriority.UsePadding = false;
            this.labelNumBanco.StylePriority.UseTextAlignment = false;
            this.labelNumBanco.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // beneficiario
            // 
            this.beneficiario.Borders = ((DevExpress.XtraPrinting.BorderSide)(((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right)
            | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.beneficiario.CanGrow = false;
            this.beneficiario.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.beneficiario")});
            this.beneficiario.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.beneficiario.LocationFloat = new DevExpress.Utils.PointFloat(0.0032213F, 299.5276F);
            this.beneficiario.Name = "beneficiario";
            this.beneficiario.Padding = new DevExpress.XtraPrinting.PaddingInfo(10, 2, 0, 0, 100F);
            this.beneficiario.SizeF = new System.Drawing.SizeF(435F, 18F);
            this.beneficiario.StylePriority.UseBorders = false;
            this.beneficiario.StylePriority.UseFont = false;
            this.beneficiario.StylePriority.UsePadding = false;
            this.beneficiario.Text = "beneficiario";
            // 
            // cpfCnpjPagador
            // 
            this.cpfCnpjPagador.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.cpfCnpjPagador.CanGrow = false;
            this.cpfCnpjPagador.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.cnpjCpfAval")});
            this.cpfCnpjPagador.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.cpfCnpjPagador.LocationFloat = new DevExpress.Utils.PointFloat(435.1397F, 299.5276F);
            this.cpfCnpjPagador.Name = "cpfCnpjPagador";
            this.cpfCnpjPagador.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.cpfCnpjPagador.SizeF = new System.Drawing.SizeF(97.47998F, 18F);
            this.cpfCnpjPagador.StylePriority.UseBorders = false;
            this.cpfCnpjPagador.StylePriority.UseFont = false;
            this.cpfCnpjPagador.StylePriority.UseTextAlignment = false;
            this.cpfCnpjPagador.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelCnpjCpfPag
            // 
            this.labelCnpjCpfPag.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelCnpjCpfPag.CanGrow = false;
            this.labelCnpjCpfPag.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelCnpjCpfPag.LocationFloat = new DevExpress.Utils.PointFloat(435.1397F, 290.5277F);
            this.labelCnpjCpfPag.Name = "labelCnpjCpfPag";
            this.labelCnpjCpfPag.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelCnpjCpfPag.SizeF = new System.Drawing.SizeF(97.47998F, 8.999969F);
            this.labelCnpjCpfPag.StylePriority.UseBorders = false;
            this.labelCnpjCpfPag.StylePriority.UseFont = false;
            this.labelCnpjCpfPag.Text = "CPF/CNPJ";
            // 
            // labelDataDoc
            // 
            this.labelDataDoc.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right)));
            this.labelDataDoc.CanGrow = false;
            this.labelDataDoc.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelDataDoc.LocationFloat = new DevExpress.Utils.PointFloat(0.0032213F, 317.5276F);
            this.labelDataDoc.Name = "labelDataDoc";
            this.labelDataDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelDataDoc.SizeF = new System.Drawing.SizeF(127.9965F, 8.999969F);
            this.labelDataDoc.StylePriority.UseBorders = false;
            this.labelDataDoc.StylePriority.UseFont = false;
            this.labelDataDoc.Text = "Data do documento";
            // 
            // dataDoc
            // 
            this.dataDoc.Borders = ((DevExpress.XtraPrinting.BorderSide)(((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right)
            | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.dataDoc.CanGrow = false;
            this.dataDoc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.dataDoc")});
            this.dataDoc.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.dataDoc.LocationFloat = new DevExpress.Utils.PointFloat(0F, 326.5275F);
            this.dataDoc.Name = "dataDoc";
            this.dataDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.dataDoc.SizeF = new System.Drawing.SizeF(128F, 15F);
            this.dataDoc.StylePriority.UseBorders = false;
            this.dataDoc.StylePriority.UseFont = false;
            this.dataDoc.StylePriority.UseTextAlignment = false;
            this.dataDoc.Text = "dataDoc";
            this.dataDoc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelNumDoc
            // 
            this.labelNumDoc.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelNumDoc.CanGrow = false;
            this.labelNumDoc.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelNumDoc.LocationFloat = new DevExpress.Utils.PointFloat(127.9999F, 317.5276F);
            this.labelNumDoc.Name = "labelNumDoc";
            this.labelNumDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelNumDoc.SizeF = new System.Drawing.SizeF(118F, 9F);
            this.labelNumDoc.StylePriority.UseBorders = false;
            this.labelNumDoc.StylePriority.UseFont = false;
            this.labelNumDoc.Text = "Nº do documento";
            // 
            // numDoc
            // 
            this.numDoc.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.numDoc.CanGrow = false;
            this.numDoc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.numDoc")});
            this.numDoc.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.numDoc.LocationFloat = new DevExpress.Utils.PointFloat(127.9999F, 326.5275F);
            this.numDoc.Name = "numDoc";
            this.numDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.numDoc.SizeF = new System.Drawing.SizeF(118F, 15F);
            this.numDoc.StylePriority.UseBorders = false;
            this.numDoc.StylePriority.UseFont = false;
            this.numDoc.StylePriority.UseTextAlignment = false;
            this.numDoc.Text = "numDoc";
            this.numDoc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelEspecieDoc
            // 
            this.labelEspecieDoc.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelEspecieDoc.CanGrow = false;
            this.labelEspecieDoc.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelEspecieDoc.LocationFloat = new DevExpress.Utils.PointFloat(245.9998F, 317.5276F);
            this.labelEspecieDoc.Name = "labelEspecieDoc";
            this.labelEspecieDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelEspecieDoc.SizeF = new System.Drawing.SizeF(88F, 9F);
            this.labelEspecieDoc.StylePriority.UseBorders = false;
            this.labelEspecieDoc.StylePriority.UseFont = false;
            this.labelEspecieDoc.Text = "Espécie documento";
            // 
            // especieDoc
            // 
            this.especieDoc.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.especieDoc.CanGrow = false;
            this.especieDoc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.especieDoc")});
            this.especieDoc.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.especieDoc.LocationFloat = new DevExpress.Utils.PointFloat(245.9998F, 326.5275F);
            this.especieDoc.Name = "especieDoc";
            this.especieDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.especieDoc.SizeF = new System.Drawing.SizeF(88F, 15F);
            this.especieDoc.StylePriority.UseBorders = false;
            this.especieDoc.StylePriority.UseFont = false;
            this.especieDoc.StylePriority.UseTextAlignment = false;
            this.especieDoc.Text = "especieDoc";
            this.especieDoc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelAceite
            // 
            this.labelAceite.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelAceite.CanGrow = false;
            this.labelAceite.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelAceite.LocationFloat = new DevExpress.Utils.PointFloat(333.9997F, 317.5276F);
            this.labelAceite.Name = "labelAceite";
            this.labelAceite.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelAceite.SizeF = new System.Drawing.SizeF(70.41F, 9F);
            this.labelAceite.StylePriority.UseBorders = false;
            this.labelAceite.StylePriority.UseFont = false;
            this.labelAceite.Text = "Aceite";
            // 
            // aceite
            // 
            this.aceite.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.aceite.CanGrow = false;
            this.aceite.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.aceite")});
            this.aceite.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.aceite.LocationFloat = new DevExpress.Utils.PointFloat(333.9997F, 326.5275F);
            this.aceite.Name = "aceite";
            this.aceite.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.aceite.SizeF = new System.Drawing.SizeF(70.40994F, 15.00003F);
            this.aceite.StylePriority.UseBorders = false;
            this.aceite.StylePriority.UseFont = false;
            this.aceite.StylePriority.UseTextAlignment = false;
            this.aceite.Text = "aceite";
            this.aceite.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelDataProc
            // 
            this.labelDataProc.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelDataProc.CanGrow = false;
            this.labelDataProc.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelDataProc.LocationFloat = new DevExpress.Utils.PointFloat(404.4098F, 317.5276F);
            this.labelDataProc.Name = "labelDataProc";
            this.labelDataProc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelDataProc.SizeF = new System.Drawing.SizeF(128.21F, 9F);
            this.labelDataProc.StylePriority.UseBorders = false;
            this.labelDataProc.StylePriority.UseFont = false;
            this.labelDataProc.Text = "Data processamento";
            // 
            // dataProc
            // 
            this.dataProc.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.dataProc.CanGrow = false;
            this.dataProc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.dataProc")});
            this.dataProc.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.dataProc.LocationFloat = new DevExpress.Utils.PointFloat(404.4098F, 326.5275F);
            this.dataProc.Name = "dataProc";
            this.dataProc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.dataProc.SizeF = new System.Drawing.SizeF(128.21F, 14.99988F);
            this.dataProc.StylePriority.UseBorders = false;
            this.dataProc.StylePriority.UseFont = false;
            this.dataProc.StylePriority.UseTextAlignment = false;
            this.dataProc.Text = "dataProc";
            this.dataProc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelValor
            // 
            this.labelValor.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelValor.CanGrow = false;
            this.labelValor.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelValor.LocationFloat = new DevExpress.Utils.PointFloat(414.8299F, 341.5275F);
            this.labelValor.Name = "labelValor";
            this.labelValor.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelValor.SizeF = new System.Drawing.SizeF(117.7933F, 9F);
            this.labelValor.StylePriority.UseBorders = false;
            this.labelValor.StylePriority.UseFont = false;
            this.labelValor.Text = "(x) Valor";
            // 
            // valor
            // 
            this.valor.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.valor.CanGrow = false;
            this.valor.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.valor")});
            this.valor.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.valor.LocationFloat = new DevExpress.Utils.PointFloat(414.8299F, 350.5275F);
            this.valor.Name = "valor";
            this.valor.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.valor.SizeF = new System.Drawing.SizeF(117.7898F, 15F);
            this.valor.StylePriority.UseBorders = false;
            this.valor.StylePriority.UseFont = false;
            this.valor.StylePriority.UseTextAlignment = false;
            this.valor.Text = "valor";
            this.valor.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // labelQtdeMoeda
            // 
            this.labelQtdeMoeda.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelQtdeMoeda.CanGrow = false;
            this.labelQtdeMoeda.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelQtdeMoeda.LocationFloat = new DevExpress.Utils.PointFloat(276.2034F, 341.5275F);
            this.labelQtdeMoeda.Name = "labelQtdeMoeda";
            this.labelQtdeMoeda.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelQtdeMoeda.SizeF = new System.Drawing.SizeF(138.6266F, 9F);
            this.labelQtdeMoeda.StylePriority.UseBorders = false;
            this.labelQtdeMoeda.StylePriority.UseFont = false;
            this.labelQtdeMoeda.Text = "Quantidade moeda";
            // 
            // qtdeMoeda
            // 
            this.qtdeMoeda.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.qtdeMoeda.CanGrow = false;
            this.qtdeMoeda.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.qtdeMoeda")});
            this.qtdeMoeda.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.qtdeMoeda.LocationFloat = new DevExpress.Utils.PointFloat(276.2034F, 350.5275F);
            this.qtdeMoeda.Name = "qtdeMoeda";
            this.qtdeMoeda.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.qtdeMoeda.SizeF = new System.Drawing.SizeF(138.6266F, 14.99991F);
            this.qtdeMoeda.StylePriority.UseBorders = false;
            this.qtdeMoeda.StylePriority.UseFont = false;
            this.qtdeMoeda.Text = "qtdeMoeda";
            // 
            // instrucoes
            // 
            this.instrucoes.Borders = ((DevExpress.XtraPrinting.BorderSide)(((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right)
            | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.instrucoes.CanGrow = false;
            this.instrucoes.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.instrucoes")});
            this.instrucoes.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.instrucoes.LocationFloat = new DevExpress.Utils.PointFloat(0.0032213F, 365.5276F);
            this.instrucoes.Multiline = true;
            this.instrucoes.Name = "instrucoes";
            this.instrucoes.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.instrucoes.SizeF = new System.Drawing.SizeF(532.6164F, 265.0633F);
            this.instrucoes.StylePriority.UseBorders = false;
            this.instrucoes.StylePriority.UseFont = false;
            // 
            // labelEspecieMoeda
            // 
            this.labelEspecieMoeda.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelEspecieMoeda.CanGrow = false;
            this.labelEspecieMoeda.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelEspecieMoeda.LocationFloat = new DevExpress.Utils.PointFloat(186.341F, 341.5275F);
            this.labelEspecieMoeda.Name = "labelEspecieMoeda";
            this.labelEspecieMoeda.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelEspecieMoeda.SizeF = new System.Drawing.SizeF(89.86238F, 9.000031F);
            this.labelEspecieMoeda.StylePriority.UseBorders = false;
            this.labelEspecieMoeda.StylePriority.UseFont = false;
            this.labelEspecieMoeda.Text = "Espécie moeda";
            // 
            // especieMoeda
            // 
            this.especieMoeda.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.especieMoeda.CanGrow = false;
            this.especieMoeda.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.especieMoeda")});
            this.especieMoeda.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.especieMoeda.LocationFloat = new DevExpress.Utils.PointFloat(186.341F, 350.5275F);
            this.especieMoeda.Name = "especieMoeda";
            this.especieMoeda.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.especieMoeda.SizeF = new System.Drawing.SizeF(89.86238F, 14.99997F);
            this.especieMoeda.StylePriority.UseBorders = false;
            this.especieMoeda.StylePriority.UseFont = false;
            this.especieMoeda.StylePriority.UseTextAlignment = false;
            this.especieMoeda.Text = "especieMoeda";
            this.especieMoeda.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelCarteira
            // 
            this.labelCarteira.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelCarteira.CanGrow = false;
            this.labelCarteira.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelCarteira.LocationFloat = new DevExpress.Utils.PointFloat(96.47862F, 341.5275F);
            this.labelCarteira.Name = "labelCarteira";
            this.labelCarteira.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelCarteira.SizeF = new System.Drawing.SizeF(89.8624F, 9.000031F);
            this.labelCarteira.StylePriority.UseBorders = false;
            this.labelCarteira.StylePriority.UseFont = false;
            this.labelCarteira.Text = "Carteira";
            // 
            // labelUsoBanco
            // 
            this.labelUsoBanco.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right)));
            this.labelUsoBanco.CanGrow = false;
            this.labelUsoBanco.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelUsoBanco.LocationFloat = new DevExpress.Utils.PointFloat(0.0032213F, 341.5274F);
            this.labelUsoBanco.Name = "labelUsoBanco";
            this.labelUsoBanco.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelUsoBanco.SizeF = new System.Drawing.SizeF(96.47538F, 9.000092F);
            this.labelUsoBanco.StylePriority.UseBorders = false;
            this.labelUsoBanco.StylePriority.UseFont = false;
            this.labelUsoBanco.Text = "Uso do banco";
            // 
            // carteira
            // 
            this.carteira.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.carteira.CanGrow = false;
            this.carteira.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.carteira")});
            this.carteira.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.carteira.LocationFloat = new DevExpress.Utils.PointFloat(96.47862F, 350.5275F);
            this.carteira.Name = "carteira";
            this.carteira.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.carteira.SizeF = new System.Drawing.SizeF(89.86237F, 14.99985F);
            this.carteira.StylePriority.UseBorders = false;
            this.carteira.StylePriority.UseFont = false;
            this.carteira.StylePriority.UseTextAlignment = false;
            this.carteira.Text = "carteira";
            this.carteira.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // usoBanco
            // 
            this.usoBanco.Borders = ((DevExpress.XtraPrinting.BorderSide)(((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right)
            | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.usoBanco.CanGrow = false;
            this.usoBanco.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.usoBanco")});
            this.usoBanco.LocationFloat = new DevExpress.Utils.PointFloat(0.0032213F, 350.5275F);
            this.usoBanco.Name = "usoBanco";
            this.usoBanco.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.usoBanco.SizeF = new System.Drawing.SizeF(96.47537F, 14.99988F);
            this.usoBanco.StylePriority.UseBorders = false;
            this.usoBanco.StylePriority.UseTextAlignment = false;
            this.usoBanco.Text = "usoBanco";
            this.usoBanco.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelVencimento
            // 
            this.labelVencimento.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelVencimento.CanGrow = false;
            this.labelVencimento.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelVencimento.LocationFloat = new DevExpress.Utils.PointFloat(532.623F, 409.5912F);
            this.labelVencimento.Name = "labelVencimento";
            this.labelVencimento.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelVencimento.SizeF = new System.Drawing.SizeF(198F, 8.999969F);
            this.labelVencimento.StylePriority.UseBorders = false;
            this.labelVencimento.StylePriority.UseFont = false;
            this.labelVencimento.Text = "Vencimento";
            // 
            // vencimento
            // 
            this.vencimento.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.vencimento.CanGrow = false;
            this.vencimento.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.vencimento")});
            this.vencimento.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.vencimento.LocationFloat = new DevExpress.Utils.PointFloat(532.623F, 418.5912F);
            this.vencimento.Name = "vencimento";
            this.vencimento.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.vencimento.SizeF = new System.Drawing.SizeF(198F, 18F);
            this.vencimento.StylePriority.UseBorders = false;
            this.vencimento.StylePriority.UseFont = false;
            this.vencimento.StylePriority.UseTextAlignment = false;
            this.vencimento.Text = "vencimento";
            this.vencimento.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelAgenciaCod
            // 
            this.labelAgenciaCod.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelAgenciaCod.CanGrow = false;
            this.labelAgenciaCod.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelAgenciaCod.LocationFloat = new DevExpress.Utils.PointFloat(532.6234F, 436.591F);
            this.labelAgenciaCod.Name = "labelAgenciaCod";
            this.labelAgenciaCod.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelAgenciaCod.SizeF = new System.Drawing.SizeF(197.9999F, 8.999969F);
            this.labelAgenciaCod.StylePriority.UseBorders = false;
            this.labelAgenciaCod.StylePriority.UseFont = false;
            this.labelAgenciaCod.Text = "Agência/Código do Beneficiário";
            // 
            // agenciaCod
            // 
            this.agenciaCod.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.agenciaCod.CanGrow = false;
            this.agenciaCod.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.agenciaCod")});
            this.agenciaCod.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.agenciaCod.LocationFloat = new DevExpress.Utils.PointFloat(532.6234F, 445.5913F);
            this.agenciaCod.Name = "agenciaCod";
            this.agenciaCod.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.agenciaCod.SizeF = new System.Drawing.SizeF(198F, 17F);
            this.agenciaCod.StylePriority.UseBorders = false;
            this.agenciaCod.StylePriority.UseFont = false;
            this.agenciaCod.StylePriority.UseTextAlignment = false;
            this.agenciaCod.Text = "agenciaCod";
            this.agenciaCod.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelNossoNumero
            // 
            this.labelNossoNumero.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelNossoNumero.CanGrow = false;
            this.labelNossoNumero.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelNossoNumero.LocationFloat = new DevExpress.Utils.PointFloat(532.6234F, 462.5914F);
            this.labelNossoNumero.Name = "labelNossoNumero";
            this.labelNossoNumero.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelNossoNumero.SizeF = new System.Drawing.SizeF(197.9999F, 9F);
            this.labelNossoNumero.StylePriority.UseBorders = false;
            this.labelNossoNumero.StylePriority.UseFont = false;
            this.labelNossoNumero.Text = "Nosso Número";
            // 
            // nossoNumero
            // 
            this.nossoNumero.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.nossoNumero.CanGrow = false;
            this.nossoNumero.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.nossoNumero")});
            this.nossoNumero.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.nossoNumero.LocationFloat = new DevExpress.Utils.PointFloat(532.623F, 471.5912F);
            this.nossoNumero.Name = "nossoNumero";
            this.nossoNumero.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.nossoNumero.SizeF = new System.Drawing.SizeF(198F, 15F);
            this.nossoNumero.StylePriority.UseBorders = false;
            this.nossoNumero.StylePriority.UseFont = false;
            this.nossoNumero.StylePriority.UseTextAlignment = false;
            this.nossoNumero.Text = "nossoNumero";
            this.nossoNumero.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelValorDoc
            // 
            this.labelValorDoc.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelValorDoc.CanGrow = false;
            this.labelValorDoc.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelValorDoc.LocationFloat = new DevExpress.Utils.PointFloat(532.623F, 486.5911F);
            this.labelValorDoc.Name = "labelValorDoc";
            this.labelValorDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelValorDoc.SizeF = new System.Drawing.SizeF(197.9999F, 9F);
            this.labelValorDoc.StylePriority.UseBorders = false;
            this.labelValorDoc.StylePriority.UseFont = false;
            this.labelValorDoc.Text = " (=) Valor do Documento";
            // 
            // valorDoc
            // 
            this.valorDoc.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.valorDoc.CanGrow = false;
            this.valorDoc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.valorDoc")});
            this.valorDoc.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.valorDoc.LocationFloat = new DevExpress.Utils.PointFloat(532.6234F, 495.5912F);
            this.valorDoc.Name = "valorDoc";
            this.valorDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.valorDoc.SizeF = new System.Drawing.SizeF(198F, 15F);
            this.valorDoc.StylePriority.UseBorders = false;
            this.valorDoc.StylePriority.UseFont = false;
            this.valorDoc.StylePriority.UseTextAlignment = false;
            this.valorDoc.Text = "valorDoc";
            this.valorDoc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // labelDesconto
            // 
            this.labelDesconto.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelDesconto.CanGrow = false;
            this.labelDesconto.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelDesconto.LocationFloat = new DevExpress.Utils.PointFloat(532.6234F, 510.5911F);
            this.labelDesconto.Name = "labelDesconto";
            this.labelDesconto.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelDesconto.SizeF = new System.Drawing.SizeF(197.9999F, 9F);
            this.labelDesconto.StylePriority.UseBorders = false;
            this.labelDesconto.StylePriority.UseFont = false;
            this.labelDesconto.Text = " (-) Desconto";
            // 
            // desconto
            // 
            this.desconto.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.desconto.CanGrow = false;
            this.desconto.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.desconto")});
            this.desconto.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.desconto.LocationFloat = new DevExpress.Utils.PointFloat(532.6234F, 519.5911F);
            this.desconto.Name = "desconto";
            this.desconto.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.desconto.SizeF = new System.Drawing.SizeF(198F, 15F);
            this.desconto.StylePriority.UseBorders = false;
            this.desconto.StylePriority.UseFont = false;
            this.desconto.StylePriority.UseTextAlignment = false;
            this.desconto.Text = "desconto";
            this.desconto.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // labelOutrasDedAbat
            // 
            this.labelOutrasDedAbat.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelOutrasDedAbat.CanGrow = false;
            this.labelOutrasDedAbat.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelOutrasDedAbat.LocationFloat = new DevExpress.Utils.PointFloat(532.623F, 534.5912F);
            this.labelOutrasDedAbat.Name = "labelOutrasDedAbat";
            this.labelOutrasDedAbat.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelOutrasDedAbat.SizeF = new System.Drawing.SizeF(197.9999F, 8.999939F);
            this.labelOutrasDedAbat.StylePriority.UseBorders = false;
            this.labelOutrasDedAbat.StylePriority.UseFont = false;
            this.labelOutrasDedAbat.Text = " (-) Outras Deduções/Abatimentos";
            // 
            // outrasDedAbat
            // 
            this.outrasDedAbat.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.outrasDedAbat.CanGrow = false;
            this.outrasDedAbat.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.outrasDedAbat")});
            this.outrasDedAbat.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.outrasDedAbat.LocationFloat = new DevExpress.Utils.PointFloat(532.6234F, 543.5909F);
            this.outrasDedAbat.Name = "outrasDedAbat";
            this.outrasDedAbat.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.outrasDedAbat.SizeF = new System.Drawing.SizeF(198F, 15F);
            this.outrasDedAbat.StylePriority.UseBorders = false;
            this.outrasDedAbat.StylePriority.UseFont = false;
            this.outrasDedAbat.StylePriority.UseTextAlignment = false;
            this.outrasDedAbat.Text = "outrasDedAbat";
            this.outrasDedAbat.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // labelMoraMultaJuros
            // 
            this.labelMoraMultaJuros.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelMoraMultaJuros.CanGrow = false;
            this.labelMoraMultaJuros.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelMoraMultaJuros.LocationFloat = new DevExpress.Utils.PointFloat(532.623F, 558.5911F);
            this.labelMoraMultaJuros.Name = "labelMoraMultaJuros";
            this.labelMoraMultaJuros.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelMoraMultaJuros.SizeF = new System.Drawing.SizeF(197.9999F, 8.999878F);
            this.labelMoraMultaJuros.StylePriority.UseBorders = false;
            this.labelMoraMultaJuros.StylePriority.UseFont = false;
            this.labelMoraMultaJuros.Text = " (+) Mora/Multa/Juros";
            // 
            // moraMultaJuros
            // 
            this.moraMultaJuros.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.moraMultaJuros.CanGrow = false;
            this.moraMultaJuros.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.moraMultaJuros")});
            this.moraMultaJuros.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.moraMultaJuros.LocationFloat = new DevExpress.Utils.PointFloat(532.623F, 567.5911F);
            this.moraMultaJuros.Name = "moraMultaJuros";
            this.moraMultaJuros.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.moraMultaJuros.SizeF = new System.Drawing.SizeF(198F, 15F);
            this.moraMultaJuros.StylePriority.UseBorders = false;
            this.moraMultaJuros.StylePriority.UseFont = false;
            this.moraMultaJuros.StylePriority.UseTextAlignment = false;
            this.moraMultaJuros.Text = "moraMultaJuros";
            this.moraMultaJuros.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // labelOutrosAcresc
            // 
            this.labelOutrosAcresc.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelOutrosAcresc.CanGrow = false;
            this.labelOutrosAcresc.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelOutrosAcresc.LocationFloat = new DevExpress.Utils.PointFloat(532.6234F, 582.5909F);
            this.labelOutrosAcresc.Name = "labelOutrosAcresc";
            this.labelOutrosAcresc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelOutrosAcresc.SizeF = new System.Drawing.SizeF(197.9999F, 8.999878F);
            this.labelOutrosAcresc.StylePriority.UseBorders = false;
            this.labelOutrosAcresc.StylePriority.UseFont = false;
            this.labelOutrosAcresc.Text = " (+) Outros Acréscimos";
            // 
            // outrosAcresc
            // 
            this.outrosAcresc.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.outrosAcresc.CanGrow = false;
            this.outrosAcresc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.outrosAcresc")});
            this.outrosAcresc.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.outrosAcresc.LocationFloat = new DevExpress.Utils.PointFloat(532.623F, 591.5909F);
            this.outrosAcresc.Name = "outrosAcresc";
            this.outrosAcresc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.outrosAcresc.SizeF = new System.Drawing.SizeF(198F, 15F);
            this.outrosAcresc.StylePriority.UseBorders = false;
            this.outrosAcresc.StylePriority.UseFont = false;
            this.outrosAcresc.StylePriority.UseTextAlignment = false;
            this.outrosAcresc.Text = "outrosAcresc";
            this.outrosAcresc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // labelValorCobrado
            // 
            this.labelValorCobrado.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelValorCobrado.CanGrow = false;
            this.labelValorCobrado.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelValorCobrado.LocationFloat = new DevExpress.Utils.PointFloat(532.6234F, 606.5908F);
            this.labelValorCobrado.Name = "labelValorCobrado";
            this.labelValorCobrado.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelValorCobrado.SizeF = new System.Drawing.SizeF(197.9999F, 8.999878F);
            this.labelValorCobrado.StylePriority.UseBorders = false;
            this.labelValorCobrado.StylePriority.UseFont = false;
            this.labelValorCobrado.Text = " (=) Valor Cobrado";
            // 
            // valorCobrado
            // 
            this.valorCobrado.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.valorCobrado.CanGrow = false;
            this.valorCobrado.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.valorCobrado")});
            this.valorCobrado.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.valorCobrado.LocationFloat = new DevExpress.Utils.PointFloat(532.6234F, 615.5905F);
            this.valorCobrado.Name = "valorCobrado";
            this.valorCobrado.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.valorCobrado.SizeF = new System.Drawing.SizeF(198F, 15F);
            this.valorCobrado.StylePriority.UseBorders = false;
            this.valorCobrado.StylePriority.UseFont = false;
            this.valorCobrado.StylePriority.UseTextAlignment = false;
            this.valorCobrado.Text = "valorCobrado";
            this.valorCobrado.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // labelPagador
            // 
            this.labelPagador.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelPagador.CanGrow = false;
            this.labelPagador.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelPagador.LocationFloat = new DevExpress.Utils.PointFloat(0.003560385F, 630.5909F);
            this.labelPagador.Name = "labelPagador";
            this.labelPagador.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelPagador.SizeF = new System.Drawing.SizeF(435F, 10F);
            this.labelPagador.StylePriority.UseBorders = false;
            this.labelPagador.StylePriority.UseFont = false;
            this.labelPagador.Text = "Pagador:";
            // 
            // labelCnpjCpf
            // 
            this.labelCnpjCpf.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.labelCnpjCpf.CanGrow = false;
            this.labelCnpjCpf.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelCnpjCpf.LocationFloat = new DevExpress.Utils.PointFloat(435.0034F, 630.5909F);
            this.labelCnpjCpf.Name = "labelCnpjCpf";
            this.labelCnpjCpf.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelCnpjCpf.SizeF = new System.Drawing.SizeF(56.6F, 10F);
            this.labelCnpjCpf.StylePriority.UseBorders = false;
            this.labelCnpjCpf.StylePriority.UseFont = false;
            this.labelCnpjCpf.Text = "CNPJ/CPF:";
            // 
            // cnpjCpf
            // 
            this.cnpjCpf.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.cnpjCpf.CanGrow = false;
            this.cnpjCpf.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.cnpjCpfPag")});
            this.cnpjCpf.LocationFloat = new DevExpress.Utils.PointFloat(491.6057F, 630.5909F);
            this.cnpjCpf.Name = "cnpjCpf";
            this.cnpjCpf.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.cnpjCpf.SizeF = new System.Drawing.SizeF(239.02F, 10F);
            this.cnpjCpf.StylePriority.UseBorders = false;
            this.cnpjCpf.StylePriority.UseTextAlignment = false;
            this.cnpjCpf.Text = "cnpjCpfPag";
            this.cnpjCpf.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            // 
            // pagador
            // 
            this.pagador.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.pagador.CanGrow = false;
            this.pagador.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.pagador")});
            this.pagador.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.pagador.LocationFloat = new DevExpress.Utils.PointFloat(0F, 640.591F);
            this.pagador.Multiline = true;
            this.pagador.Name = "pagador";
            this.pagador.Padding = new DevExpress.XtraPrinting.PaddingInfo(15, 2, 0, 0, 100F);
            this.pagador.SizeF = new System.Drawing.SizeF(435.1397F, 44F);
            this.pagador.StylePriority.UseBorders = false;
            this.pagador.StylePriority.UseFont = false;
            this.pagador.StylePriority.UsePadding = false;
            this.pagador.Text = "pagador";
            // 
            // labelSacadorAval
            // 
            this.labelSacadorAval.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.labelSacadorAval.CanGrow = false;
            this.labelSacadorAval.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelSacadorAval.LocationFloat = new DevExpress.Utils.PointFloat(0.003242493F, 684.5908F);
            this.labelSacadorAval.Name = "labelSacadorAval";
            this.labelSacadorAval.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelSacadorAval.SizeF = new System.Drawing.SizeF(96.47535F, 10F);
            this.labelSacadorAval.StylePriority.UseBorders = false;
            this.labelSacadorAval.StylePriority.UseFont = false;
            this.labelSacadorAval.Text = "Beneficiário Final:";
            // 
            // sacadorAval
            // 
            this.sacadorAval.Borders = DevExpress.XtraPrinting.BorderSide.Bottom;
            this.sacadorAval.CanGrow = false;
            this.sacadorAval.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.sacadorAval")});
            this.sacadorAval.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.sacadorAval.LocationFloat = new DevExpress.Utils.PointFloat(96.47865F, 684.5908F);
            this.sacadorAval.Name = "sacadorAval";
            this.sacadorAval.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.sacadorAval.SizeF = new System.Drawing.SizeF(338.5211F, 10F);
            this.sacadorAval.StylePriority.UseBorders = false;
            this.sacadorAval.StylePriority.UseFont = false;
            this.sacadorAval.StylePriority.UseTextAlignment = false;
            this.sacadorAval.Text = "sacadorAval";
            this.sacadorAval.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            // 
            // labelCnpjCpfAval
            // 
            this.labelCnpjCpfAval.Borders = DevExpress.XtraPrinting.BorderSide.Bottom;
            this.labelCnpjCpfAval.CanGrow = false;
            this.labelCnpjCpfAval.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelCnpjCpfAval.LocationFloat = new DevExpress.Utils.PointFloat(435.1397F, 684.5908F);
            this.labelCnpjCpfAval.Name = "labelCnpjCpfAval";
            this.labelCnpjCpfAval.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelCnpjCpfAval.SizeF = new System.Drawing.SizeF(56.46344F, 10F);
            this.labelCnpjCpfAval.StylePriority.UseBorders = false;
            this.labelCnpjCpfAval.StylePriority.UseFont = false;
            this.labelCnpjCpfAval.StylePriority.UseTextAlignment = false;
            this.labelCnpjCpfAval.Text = "CNPJ/CPF:";
            this.labelCnpjCpfAval.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // cnpjCpfAval
            // 
            this.cnpjCpfAval.Borders = DevExpress.XtraPrinting.BorderSide.Bottom;
            this.cnpjCpfAval.CanGrow = false;
            this.cnpjCpfAval.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.cnpjCpfAval")});
            this.cnpjCpfAval.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.cnpjCpfAval.LocationFloat = new DevExpress.Utils.PointFloat(491.6031F, 684.591F);
            this.cnpjCpfAval.Name = "cnpjCpfAval";
            this.cnpjCpfAval.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.cnpjCpfAval.SizeF = new System.Drawing.SizeF(94.34311F, 9.999939F);
            this.cnpjCpfAval.StylePriority.UseBorders = false;
            this.cnpjCpfAval.StylePriority.UseFont = false;
            this.cnpjCpfAval.StylePriority.UseTextAlignment = false;
            this.cnpjCpfAval.Text = "cnpjCpfAval";
            this.cnpjCpfAval.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            // 
            // labelCodBaixa
            // 
            this.labelCodBaixa.Borders = DevExpress.XtraPrinting.BorderSide.Bottom;
            this.labelCodBaixa.CanGrow = false;
            this.labelCodBaixa.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.labelCodBaixa.LocationFloat = new DevExpress.Utils.PointFloat(585.9484F, 684.591F);
            this.labelCodBaixa.Name = "labelCodBaixa";
            this.labelCodBaixa.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelCodBaixa.SizeF = new System.Drawing.SizeF(74.53278F, 10F);
            this.labelCodBaixa.StylePriority.UseBorders = false;
            this.labelCodBaixa.StylePriority.UseFont = false;
            this.labelCodBaixa.StylePriority.UseTextAlignment = false;
            this.labelCodBaixa.Text = "Código de baixa:";
            this.labelCodBaixa.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            // 
            // codBaixa
            // 
            this.codBaixa.Borders = ((DevExpress.XtraPrinting.BorderSide)((DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom)));
            this.codBaixa.CanGrow = false;
            this.codBaixa.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.codBaixa")});
            this.codBaixa.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.codBaixa.LocationFloat = new DevExpress.Utils.PointFloat(660.4811F, 684.591F);
            this.codBaixa.Name = "codBaixa";
            this.codBaixa.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.codBaixa.SizeF = new System.Drawing.SizeF(70.14154F, 10.00006F);
            this.codBaixa.StylePriority.UseBorders = false;
            this.codBaixa.StylePriority.UseFont = false;
            this.codBaixa.StylePriority.UseTextAlignment = false;
            this.codBaixa.Text = "codBaixa";
            this.codBaixa.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            // 
            // labelAutenticacao
            // 
            this.labelAutenticacao.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.labelAutenticacao.CanGrow = false;
            this.labelAutenticacao.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
            this.labelAutenticacao.LocationFloat = new DevExpress.Utils.PointFloat(0F, 694.5911F);
            this.labelAutenticacao.Name = "labelAutenticacao";
            this.labelAutenticacao.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 110, 0, 0, 100F);
            this.labelAutenticacao.SizeF = new System.Drawing.SizeF(730.6232F, 9.999939F);
            this.labelAutenticacao.StylePriority.UseBorders = false;
            this.labelAutenticacao.StylePriority.UseFont = false;
            this.labelAutenticacao.StylePriority.UsePadding = false;
            this.labelAutenticacao.StylePriority.UseTextAlignment = false;
            this.labelAutenticacao.Text = "Autenticação - Recibo do Pagador";
            this.labelAutenticacao.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // subBoleto
            // 
            this.subBoleto.LocationFloat = new DevExpress.Utils.PointFloat(0.003560385F, 751.5741F);
            this.subBoleto.Name = "subBoleto";
            this.subBoleto.ParameterBindings.Add(new DevExpress.XtraReports.UI.ParameterBinding("pSeuNumero", null, "Boleto.seuNumero"));
            this.subBoleto.ParameterBindings.Add(new DevExpress.XtraReports.UI.ParameterBinding("pNumBanco", null, "Boleto.numBanco"));
            this.subBoleto.ReportSource = new BoletoSubReport();
            this.subBoleto.SizeF = new System.Drawing.SizeF(730.6191F, 23F);
            // 
            // pNumBanco
            // 
            this.pNumBanco.Description = "Numero do Banco";
            this.pNumBanco.Name = "pNumBanco";
            this.pNumBanco.Type = typeof(int);
            this.pNumBanco.ValueInfo = "0";
            this.pNumBanco.Visible = false;
            // 
            // pSeuNumero
            // 
            this.pSeuNumero.Description = "Seu Numero";
            this.pSeuNumero.Name = "pSeuNumero";
            this.pSeuNumero.Type = typeof(int);
            this.pSeuNumero.ValueInfo = "0";
            this.pSeuNumero.Visible = false;
            // 
            // xrLabel1
            // 
            this.xrLabel1.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.xrLabel1.CanGrow = false;
            this.xrLabel1.Font = new System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.xrLabel1.LocationFloat = new DevExpress.Utils.PointFloat(435.1397F, 640.5908F);
            this.xrLabel1.Multiline = true;
            this.xrLabel1.Name = "xrLabel1";
            this.xrLabel1.Padding = new DevExpress.XtraPrinting.PaddingInfo(15, 2, 0, 0, 100F);
            this.xrLabel1.SizeF = new System.Drawing.SizeF(297.8602F, 44F);
            this.xrLabel1.StylePriority.UseBorders = false;
            this.xrLabel1.StylePriority.UseFont = false;
            this.xrLabel1.StylePriority.UsePadding = false;
            // 
            // BoletoReport
            // 
            this.Bands.AddRange(new DevExpress.XtraReports.UI.Band[] {
            this.Cabecario,
            this.Detalhes,
            this.FimPagina,
            this.Rodape,
            this.DetailReport});
            this.CarregarControles = false;
            this.ComponentStorage.AddRange(new IComponent[] {
            this.UAUDataSource});
            this.DataMember = "Boleto";
            this.FilterString = "[seuNumero] = ?pSeuNumero And [numBanco] = ?pNumBanco";
            this.Margins = new System.Drawing.Printing.Margins(52, 42, 0, 0);
            this.Parameters.AddRange(new DevExpress.XtraReports.Parameters.Parameter[] {
            this.pNumBanco,
            this.pSeuNumero});
            this.RemoverCabecario = true;
            this.RemoverRodape = true;
            this.Version = "17.1";
            this.Controls.SetChildIndex(this.DetailReport, 0);
            this.Controls.SetChildIndex(this.Rodape, 0);
            this.Controls.SetChildIndex(this.FimPagina, 0);
            this.Controls.SetChildIndex(this.Detalhes, 0);
            this.Controls.SetChildIndex(this.Cabecario, 0);
            ((ISupportInitialize)(this.UAUDataSource)).EndInit();
            ((ISupportInitialize)(this.xrTable1)).EndInit();
            ((ISupportInitialize)(this)).EndInit();
        }

        #endregion
    }
}
