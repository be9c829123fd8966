/*
 * Produces a report of boleto payment slips. Carregar may switch the page to a custom size, then
 * PreencherDadosBoleto turns each row of the DadosBoleto table into a BoletoDetailModelReport, and
 * StartReport renders the collected model. For each row, MetodosCobranca formats values and builds
 * payer and beneficiary text, ObterParcelaPlano queries RecebAuto and ContasReceber for the
 * installment label, and BuscaTipoCobranca reads the charge type from ConfigEmpresas. The charge
 * type, together with the bank number left by GerarBoletoCorrespondente, decides whether the
 * remittance cedent or the issuing company appears as beneficiary. Rows that carry Pix text also
 * get a QR code and change layout controls shared by the whole report.
 */
using DevExpress.XtraReports.UI;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing.Printing;
using System.Linq;
using System.Text;
using Talledex.UAU.Reports.Core.BaseReports;
using Talledex.UAU.Reports.DataSource;
using DevExpress.XtraReports.Parameters;
using Talledex.UAU.Reports.Imagens;
using Talledex.UAU.Reports.Vendas.Cobranca.Boleto.Modelos;
using System.Data.SqlClient;
using Talledex.UAU.HelpersV2;
using Talledex.UAU.Repositorio;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Interfaces.Infra.GerenciadorArquivos.ImageFiles;
using System.Drawing;

namespace Talledex.UAU.Reports.Vendas.Cobranca.Carne
{
    public partial class CarneVerticalReport : UAUReportsObject
    {
        /// <summary>
        /// Designer container holding the report's components; Dispose releases it before disposing
        /// the base report.
        /// </summary>
        private System.ComponentModel.IContainer components;
        private DetailReportBand DetailReport;
        private DetailBand Detail;
        private XRLabel numBanco;
        private XRLabel labelNumBanco;
        private XRLabel labelRecibo;
        private XRLabel vencimento;
        private XRLabel labelVencimento;
        private XRLabel parcela;
        private XRLabel labelParcela;
        private XRPictureBox logoBoleto;
        private XRLabel valorDocumento;
        private XRLabel labelValorDocumento;
        private XRLabel quantidadeMoeda;
        private XRLabel labelEspecie;
        private XRLabel labelQtMoeda;
        private XRLabel especie;
        private XRLabel beneficiarioFinal;
        private XRLabel labelBeneficiarioFinal;
        private XRLabel labelPagador;
        private XRLabel pagador;
        private XRLabel numeroDocumento;
        private XRLabel labelNumeroDocumento;
        private XRLabel beneficiario;
        private XRLabel labelBeneficiario;
        private XRLabel nossoNumero;
        private XRLabel labelNossoNumero;
        private XRLabel valorCobrado;
        private XRLabel labelValorCobrado;
        private XRLabel outrosAcrescimos;
        private XRLabel labelOutrosAcrescimos;
        private XRLabel moraMultaJuros;
        private XRLabel labelMoraMultaJuros;
        private XRLabel outras;
        private XRLabel labelOutras;
        private XRLabel desconto;
        private XRLabel labelDesconto;
        private XRPictureBox imagemTesoura;
        private XRLabel linhaDigitavel;
        private XRPictureBox imageBanco;
        private XRLabel numBancoSub;
        private XRLabel labelLocalPagamento;
        private XRLabel localPagamento;
        private XRLabel beneficiarioSub;
        private XRLabel labelBeneficiarioSub;
        private XRLabel agenciaBeneficiario;
        private XRLabel xrLabel1;
        private XRLabel xrLabel2;
        private XRLabel labelAgenciaCod;
        private XRLabel agenciaCod;
        private XRLabel xrLabel3;
        private XRLabel xrLabel4;
        private XRLabel labelValorDoc;
        private XRLabel valorDoc;
        private XRLabel xrLabel5;
        private XRLabel xrLabel6;
        private XRLabel labelOutrasDedAbat;
        private XRLabel outrasDedAbat;
        private XRLabel xrLabel7;
        private XRLabel xrLabel8;
        private XRLabel labelOutrosAcresc;
        private XRLabel outrosAcresc;
        private XRLabel xrLabel9;
        private XRLabel xrLabel10;
        private XRLabel cnpjCpfPag;
        private XRLabel labelCnpjCpfPag;
        private XRLabel xrLabel11;
        private XRLabel xrLabel12;
        private XRLabel sacadorAval;
        private XRLabel labelCnpjCpfAval;
        private XRLabel cnpjCpfAval;
        private XRLabel labelCodBaixa;
        private XRLabel codBaixa;
        private XRLabel xrLabel13;
        /// <summary>
        /// Its width is narrowed to 333.5 by PreencherDadosBoleto when a row has Pix text, which
        /// leaves room for imagemQrCode.
        /// </summary>
        private XRLabel labelInstrucoes;
        private XRLabel labelUsoBanco;
        private XRLabel usoBanco;
        private XRLabel labelCarteira;
        private XRLabel labelEspecieMoeda;
        private XRLabel labelQtdeMoeda;
        private XRLabel labelValor;
        private XRLabel valor;
        private XRLabel qtdeMoeda;
        private XRLabel especieMoeda;
        private XRLabel carteira;
        private XRLabel labelDataDoc;
        private XRLabel dataDoc;
        private XRLabel labelNumDocumento;
        private XRLabel numDoc;
        private XRLabel labelEspecieDoc;
        private XRLabel especieDoc;
        private XRLabel labelAceite;
        private XRLabel aceite;
        private XRLabel labelDataProc;
        private XRLabel dataProc;
        private XRLabel labelSacadorAval;
        private XRLabel labelAgencia;
        private XRLabel xrLabel15;
        private XRLabel xrLabel14;
        private XRLabel labelTitleInstrucoes;
        private XRLabel xrLabel17;
        private XRLabel labelCnpjBeneficiarioFinal;
        private XRLabel cpfCnpjBeneficiario;
        private XRLabel labelCpfCnpjBeneficiario;
        private XRBarCode barCode;
        /// <summary>
        /// Becomes visible only when at least one processed row has non-empty PixCopiaCola_bhc
        /// text.
        /// </summary>
        private XRPictureBox imagemQrCode;

        public CarneVerticalReport() : base()
        {
            // The controls must exist before Carregar runs, because PreencherDadosBoleto resizes
            // labelInstrucoes and labelTitleInstrucoes and shows imagemQrCode.
            InitializeComponent();
        }

        /// <summary>
        /// Expects parametros to hold "DadosBoleto" as a DataTable, since the cast in
        /// PreencherDadosBoleto throws otherwise. The page size is settled first, then the model is
        /// built, then StartReport renders it.
        /// </summary>
        public override void Carregar(Dictionary<string, object> parametros)
        {
            try
            {
                // Only a LayoutCarne value of 0 switches to the custom page size. If the key is
                // absent or its value does not convert, the exception is discarded and the page
                // keeps its designed settings.
                if (Convert.ToInt32(parametros["LayoutCarne"]) == 0)
                {
                    this.PaperKind = PaperKind.Custom;
                    this.PageHeight = 780;
                    this.PageWidth = 827;
                }
            }
            catch (Exception)
            {
            }

            BoletoModelReport boletoModelReport = PreencherDadosBoleto(parametros);

            this.StartReport(boletoModelReport);
        }

        /// <summary>
        /// Reads every row of the DadosBoleto table into one BoletoModelReport, one detail entry
        /// per row in table order. Any failing conversion, such as an unparsable date or
        /// SeuNum_Bol, stops the whole build and reaches the caller.
        /// </summary>
        private BoletoModelReport PreencherDadosBoleto(Dictionary<string, object> parametros)
        {
            BoletoModelReport boleto = new BoletoModelReport();
            DataTable listaInstrucoes = new DataTable();
            MetodosCobranca metodosCobranca = new MetodosCobranca();

            try
            {
                // A single image service instance is created per call and reused for every row's
                // QR code.
                IUAUImage uAUImage = FabricaServicos.CriarInstanciaObjeto<IUAUImage>();
                foreach (DataRow item in ((DataTable)parametros["DadosBoleto"]).Rows)
                {
                    Dictionary<string, object> parametrosBanco = new Dictionary<string, object>();
                    BoletoDetailModelReport boleto_ = new BoletoDetailModelReport();
                    var PixCopiaCola = item["PixCopiaCola_bhc"].ToString();
                    boleto_.aceite = item["Aceite_bol"].ToString();
                    boleto_.agenciaCod = item["AgCodCed_bol"].ToString();
                    boleto_.carteira = item["Carteira_bol"].ToString();
                    // This formatted value is overwritten in both branches below: the raw
                    // CGCForm_emp or an empty string replaces it.
                    boleto_.cnpjCpfAval = metodosCobranca.FormatCpfOrCnpj(item["CGCForm_emp"].ToString());
                    boleto_.cnpjCpfPag = metodosCobranca.FormatCpfOrCnpj(item["Cpf_Pes"].ToString());
                    // DateTime.Parse uses the current culture to read the stored value, while the
                    // output is always day/month/year.
                    boleto_.dataDoc = DateTime.Parse(item["DataGera_bol"].ToString()).ToString("dd/MM/yyyy");
                    boleto_.dataProc = DateTime.Parse(item["DataEmis_Bol"].ToString()).ToString("dd/MM/yyyy");
                    boleto_.desconto = metodosCobranca.FormatarValor(item["ValDesconto_bol"].ToString());
                    boleto_.especieDoc = item["EspecieDoc_Bol"].ToString();
                    boleto_.especieMoeda = item["Especie_Bol"].ToString();
                    boleto_.instrucoes = item["InstrucaoImp_Bol"].ToString();
                    boleto_.linhaDigitavel = item["LinhaDigitavel_Bol"].ToString();
                    boleto_.localPagamento = item["LocalPgto_bol"].ToString();
                    boleto_.moraMultaJuros = metodosCobranca.FormatarValor(item["ValMoraMulta_Bol"].ToString());
                    boleto_.nossoNumero = item["NossoNum_Bol"].ToString();
                    // Parsed as long, so an empty or non-numeric SeuNum_Bol throws. The parsed
                    // value is also the key ObterParcelaPlano uses to find the installment.
                    boleto_.seuNumero = long.Parse(item["SeuNum_Bol"].ToString());
                    boleto_.numDoc = item["NumDoc_Bol"].ToString();
                    boleto_.outrasDedAbat = metodosCobranca.FormatarValor(item["ValDeducao_Bol"].ToString());
                    boleto_.outrosAcresc = metodosCobranca.FormatarValor(item["ValAcrescimo_Bol"].ToString());
                    boleto_.pagador = metodosCobranca.PreencherDadosPagador(item);
                    boleto_.pagadorCarne = item["Nome_pes"].ToString();
                    boleto_.sacadorAval = item["Desc_emp"].ToString();
                    boleto_.usoBanco = item["UsoBanco_Bol"].ToString();
                    // The valor field is always left blank on every slip.
                    boleto_.valor = "";
                    boleto_.valorCobrado = metodosCobranca.FormatarValor(item["ValCobrado_bol"].ToString());
                    boleto_.valorDoc = metodosCobranca.FormatarValor(item["ValDoc_Bol"].ToString());
                    boleto_.vencimento = DateTime.Parse(item["DataVenc_bol"].ToString()).ToString("dd/MM/yyyy");
                    boleto_.codigoBarras = item["CodigoDeBarras_Bol"].ToString();
                    // Yields text such as "3/12" when a matching RecebAuto row exists, and an
                    // empty string otherwise.
                    boleto_.parcelaPlano = ObterParcelaPlano(item["Banco_Bol"].ToString(), boleto_.seuNumero.ToString());

                    var numBancoDigitoBol = metodosCobranca.ObterNumBancoDigito(item["Banco_Bol"].ToString());
                    var digitoBan = item["Digito_banco"].ToString();
                    var campoLivre = item["CampoLivre_bol"].ToString();
                    var cedenteRemessa = item["CedenteRemessa_Bol"].ToString();

                    // The charge type is looked up with the bank number as stored in the row,
                    // before GerarBoletoCorrespondente can change it.
                    var tipoCobranca = BuscaTipoCobranca(Convert.ToInt64(item["Codigo_emp"].ToString()), Convert.ToInt32(item["Banco_bol"].ToString()));

                    // The four values are passed by ref, so the bank number, digit, cedent text
                    // and free field used from here on are whatever this call leaves in them.
                    metodosCobranca.GerarBoletoCorrespondente(ref numBancoDigitoBol, ref digitoBan, ref cedenteRemessa, ref campoLivre, "0");

                    // When the bank may alter the cedent, the remittance cedent text becomes both
                    // beneficiary lines and the company is shown as guarantor with its unformatted
                    // CGCForm_emp.
                    if (metodosCobranca.BancoPodeAlterarCedente(Convert.ToInt32(item["Banco_Bol"].ToString()), tipoCobranca, Convert.ToInt32(numBancoDigitoBol), cedenteRemessa))
                    {
                        boleto_.sacadorAval = item["Desc_emp"].ToString();
                        boleto_.cnpjCpfAval = item["CGCForm_emp"].ToString();

                        boleto_.beneficiario = cedenteRemessa;
                        boleto_.beneficiarioEndereco = cedenteRemessa;
                        boleto_.cpfCnpjBeneficiario = "";

                    }
                    else
                    {
                        // Otherwise the guarantor fields are blanked and the company's own name,
                        // address and document fill the beneficiary fields.
                        boleto_.sacadorAval = "";
                        boleto_.cnpjCpfAval = "";
                        
                        boleto_.cpfCnpjBeneficiario = item["CGCForm_emp"].ToString();
                        boleto_.beneficiario = metodosCobranca.PreencherDadosBeneficiario(item);
                        boleto_.beneficiarioEndereco = metodosCobranca.PreencherDadosBeneficiarioEndereco(item);
                    }

                    // Combines the possibly rewritten number and digit; for example "123" and "4"
                    // give "123-4". The following line turns "123" into the integer 123, and any
                    // non-numeric number throws.
                    boleto_.numBancoDigito = numBancoDigitoBol + "-" + digitoBan;
                    boleto_.numBanco = Convert.ToInt32(numBancoDigitoBol);
                    if (PixCopiaCola != "")
                    {
                        // The QR image is 152 by 152 pixels at 96 dpi. new Bitmap copies the
                        // source image, so the copy kept in the model outlives the using block
                        // that disposes the original.
                        using (var qrCodeOrigem = uAUImage.CreateQRCodeImageFromText(PixCopiaCola, 152, 152, 96))
                        {
                            boleto_.qrCode_Obra = new Bitmap(qrCodeOrigem);
                        }
                        // These are report-level controls rather than per-row values, so once any
                        // row has Pix text, the narrowed instructions and the visible QR box apply
                        // to every slip rendered.
                        this.labelInstrucoes.WidthF = 333.5F;
                        this.labelTitleInstrucoes.WidthF = 333.5F;
                        this.imagemQrCode.Visible = true;
                    }

                    // The logo is chosen by the bank number after the correspondent rewrite, so it
                    // matches the printed bank code.
                    boleto_.logoBanco = ImagensHelpers.GetLogoBanco(boleto_.numBanco);
                    boleto.Boleto.Add(boleto_);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return boleto;
        }

        /// <summary>
        /// Returns the charge type configured for a company and bank, or 0 when the bank has no
        /// configuration key or ConfigEmpresas has no matching row.
        /// </summary>
        public byte BuscaTipoCobranca(long codigoEmpresa, int numeroBanco)
        {
            byte tipoCobranca = 0;
            // Bank 356 shares the configuration key and the CodTipo_cfg value of entry 275, so
            // both are read from the same setting.
            if (numeroBanco == 356) { numeroBanco = 275; }

            // Maps each supported bank number to the name of its Configuracao_cfg entry. Any bank
            // missing here returns 0 without a query.
            var parametrosTipoCobranca = new Dictionary<int, string>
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
                { 208, "WInstBtgPactualTipoCob" }
            };

            string parametroban;
            if (!parametrosTipoCobranca.TryGetValue(numeroBanco, out parametroban))
            {
                return tipoCobranca;
            }

            StringBuilder strCmd = new StringBuilder();
            strCmd.Append($@"
                        SELECT ConfigEmpresas.Valor_cfg
                        FROM ConfigEmpresas
                        WHERE ConfigEmpresas.Tipo_cfg = 3
                          AND ConfigEmpresas.CodEmp_cfg = {codigoEmpresa}
                          AND ConfigEmpresas.CodTipo_cfg = {numeroBanco}
                          AND ConfigEmpresas.Configuracao_cfg = '{parametroban}'");

            // Only the first returned row is used. Convert.ToByte throws if the stored value is
            // not a number from 0 to 255.
            DataTable configEmp = this.ReportsConnectionSQL.SQLExecuteToDataTable(strCmd.ToString(), "configEmp");
            if (configEmp.Rows.Count > 0)
            {
                return Convert.ToByte(configEmp.Rows[0][0].ToString());
            }

            return tipoCobranca;
        }

        /// <summary>
        /// Looks up a ConfigEmpresas value keyed by image code and work code joined with a hyphen,
        /// for example "IMG" and "10" giving "IMG-10", and returns the first value or an empty
        /// string.
        /// </summary>
        private string ObterCaminhoImagemObra(String codEmpresa, String codObra, string codigoImagem)
        {
            StringBuilder strCmd = new StringBuilder();
            // Single quotes in the key are doubled so the literal stays intact, and the company
            // code must convert to a long or the call throws.
            strCmd.Append("SELECT Valor_cfg FROM ConfigEmpresas WHERE CodEmp_cfg = " + Convert.ToInt64(codEmpresa) + " AND Configuracao_cfg = '" + (codigoImagem + "-" + codObra).Replace("'", "''") + "'");
            DataTable configEmp = this.ReportsConnectionSQL.SQLExecuteToDataTable(strCmd.ToString(), "configEmp");
            if (configEmp.Rows.Count > 0)
                return configEmp.Rows[0][0].ToString();

            return string.Empty;
        }

        /// <summary>
        /// Finds the automatic receipt record for a bank and SeuNum through a six-column join to
        /// ContasReceber, then formats its installment number over the group total.
        /// </summary>
        private string ObterParcelaPlano(String banco, string seuNumero)
        {
            StringBuilder strCmd = new StringBuilder();

            // The join matches installment number, type, general installment number, company, work
            // and sale. Without all six columns, one receipt could pair with installments of other
            // sales.
            strCmd.Append("SELECT RecebAuto.*,ContasReceber.NumParc_Prc,ContasReceber.TotParcGrupo_prc FROM RecebAuto INNER JOIN" +
            "   ContasReceber " +
            " AS ContasReceber " +
            " ON " +
            " RecebAuto.NumParcPrc_Rea = ContasReceber.NumParc_Prc " +
            " AND " +
            " RecebAuto.TipoPrc_Rea = ContasReceber.Tipo_Prc " +
            " AND " +
            " RecebAuto.NumParcGerPrc_Rea = ContasReceber.NumParcGer_Prc " +
            " AND " +
            " RecebAuto.Empresa_rea = ContasReceber.Empresa_prc " +
            " AND " +
            " RecebAuto.ObraPrc_Rea = ContasReceber.Obra_Prc " +
            " AND " +
            " RecebAuto.NumVendPrc_Rea = ContasReceber.NumVend_prc " +
            " WHERE " +
            " RecebAuto.Banco_Rea = " + Convert.ToInt64(banco) +
            " " +
            " AND " +
            " RecebAuto.SeuNum_Rea = " + Convert.ToInt64(seuNumero));

            // When several rows match, the first one decides the label; no match gives an empty
            // string.
            DataTable configEmp = this.ReportsConnectionSQL.SQLExecuteToDataTable(strCmd.ToString(), "configEmp");
            if (configEmp.Rows.Count > 0)
                return configEmp.Rows[0]["NumParc_prc"].ToString() + "/" + configEmp.Rows[0]["TotParcGrupo_prc"].ToString();

            return string.Empty;
        }
        public override string TituloReport
        {
            get { return "Titulo do CarneHorizontalReport"; }
        }

        protected override void ObterLogoMarca()
        {
            // Defers entirely to the base report's logo loading.
            base.ObterLogoMarca();
        }

        /// <summary>
        /// Disposes the designer components only on an explicit dispose, never from the finalizer
        /// path, and then lets the base report release its own resources.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }

            base.Dispose(disposing);
        }
    }
}
