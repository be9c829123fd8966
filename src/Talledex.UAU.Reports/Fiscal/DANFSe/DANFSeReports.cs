/*
 * Builds the printable DANFSe document for one service invoice from its stored authorized XML,
 * chosen by company and invoice number. Carregar reads the XML and status with SQL, parses the XML
 * into a single DANFSeModelReport, adds the situation, municipality names and watermark, and then
 * hands the one-item list to StartReport. Detalhes_BeforePrint runs for that row while the band
 * prints. It fills the QR code and the environment label, then uses ToggleBloco to show or hide
 * the tomador, intermediário, ISSQN and destinatário blocks by control-name prefix. The watermark
 * and display name are set in Carregar, so they must be ready before StartReport runs.
 */
using Talledex.UAU.Reports.Fiscal.DANFSe.Models;
using Talledex.UAU.Reports.Imagens;
using DevExpress.XtraReports.UI;
using Talledex.UAU.Reports.Core.BaseReports;
using Talledex.UAU.Reports.Core.Contracts;
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.Linq;

namespace Talledex.UAU.Reports.Fiscal.DANFSe
{
    public partial class DANFSeReports : UAUReportsObject
    {
        private Dictionary<XRControl, float> _yOriginal;
        private Dictionary<XRControl, float> _hOriginal;
        private float _bandHeightOriginal;
        private float _bordaHeightOriginal;

        private System.ComponentModel.IContainer components;
        private XRLabel xrlBlocoCabecalho;
        private XRPictureBox xrcLogo;
        private XRLabel xrlBordHdrLogo;
        private XRLabel xrlBordHdrTitulo;
        private XRLabel xrlTitDANFSe;
        private XRLabel xrlSubtitDANFSe;
        private XRLabel lblHomologacao;
        private XRLabel xrlBordHdrMunic;
        private XRLabel lblMunicipio;
        private XRLabel lblAmbienteCabecalho;
        private XRLabel xrlHdr_ChaveAcesso;
        private XRLabel valChaveAcesso;
        private XRLabel xrlHdr_NumeroNFSe;
        private XRLabel valNumeroNFSe;
        private XRLabel xrlHdr_CompetenciaNFSe;
        private XRLabel valCompetenciaNFSe;
        private XRLabel xrlHdr_DataHoraEmissaoNFSe;
        private XRLabel valDataHoraEmissaoNFSe;
        private XRLabel xrlHdr_NumeroDPS;
        private XRLabel valNumeroDPS;
        private XRLabel xrlHdr_SerieDPS;
        private XRLabel valSerieDPS;
        private XRLabel xrlHdr_DataHoraEmissaoDPS;
        private XRLabel valDataHoraEmissaoDPS;
        private XRLabel xrlBord_EmitenteTipo;
        private XRLabel xrlHdr_EmitenteTipo;
        private XRLabel valEmitenteTipo;
        private XRLabel xrlHdr_SituacaoTexto;
        private XRLabel valSituacaoTexto;
        private XRLabel xrlHdr_Finalidade;
        private XRLabel valFinalidade;
        private XRBarCode xrcQrCode;
        private XRLabel lblAutenticidade;
        private XRLabel xrlBlocoEmitente;
        private XRLabel xrlTitBlocoEmitente;
        private XRLabel xrlHdr_PrestCpfCnpjNif;
        private XRLabel valPrestCpfCnpjNif;
        private XRLabel xrlHdr_PrestInscricaoMunicipal;
        private XRLabel valPrestInscricaoMunicipal;
        private XRLabel xrlHdr_PrestTelefone;
        private XRLabel valPrestTelefone;
        private XRLabel xrlHdr_PrestNome;
        private XRLabel valPrestNome;
        private XRLabel xrlHdr_PrestMunicipio;
        private XRLabel valPrestMunicipio;
        private XRLabel xrlHdr_PrestCEP;
        private XRLabel valPrestCEP;
        private XRLabel xrlHdr_PrestEndereco;
        private XRLabel valPrestEndereco;
        private XRLabel xrlHdr_PrestEmail;
        private XRLabel valPrestEmail;
        private XRLabel xrlHdr_PrestSimplesNacional;
        private XRLabel valPrestSimplesNacional;
        private XRLabel xrlHdr_PrestRegimeApuracaoSN;
        private XRLabel valPrestRegimeApuracaoSN;
        private XRLabel xrlBlocoTomador;
        private XRLabel xrlTitBlocoTomador;
        private XRLabel xrlHdr_TomaCpfCnpjNif;
        private XRLabel valTomaCpfCnpjNif;
        private XRLabel xrlHdr_TomaInscricaoMunicipal;
        private XRLabel valTomaInscricaoMunicipal;
        private XRLabel xrlHdr_TomaTelefone;
        private XRLabel valTomaTelefone;
        private XRLabel xrlHdr_TomaNome;
        private XRLabel valTomaNome;
        private XRLabel xrlHdr_TomaMunicipio;
        private XRLabel valTomaMunicipio;
        private XRLabel xrlHdr_TomaCEP;
        private XRLabel valTomaCEP;
        private XRLabel xrlHdr_TomaEndereco;
        private XRLabel valTomaEndereco;
        private XRLabel xrlHdr_TomaEmail;
        private XRLabel valTomaEmail;
        private XRLabel lblTomadorMsg;
        private XRLabel xrlBlocoDestinatario;
        private XRLabel xrlTitBlocoDestinatario;
        private XRLabel xrlHdr_DestCpfCnpjNif;
        private XRLabel valDestCpfCnpjNif;
        private XRLabel xrlHdr_DestTelefone;
        private XRLabel valDestTelefone;
        private XRLabel xrlHdr_DestNome;
        private XRLabel valDestNome;
        private XRLabel xrlHdr_DestMunicipio;
        private XRLabel valDestMunicipio;
        private XRLabel xrlHdr_DestCEP;
        private XRLabel valDestCEP;
        private XRLabel xrlHdr_DestEndereco;
        private XRLabel valDestEndereco;
        private XRLabel xrlHdr_DestEmail;
        private XRLabel valDestEmail;
        private XRLabel lblDestinatarioMsg;
        private XRLabel xrlBlocoIntermediario;
        private XRLabel xrlTitBlocoIntermediario;
        private XRLabel xrlHdr_IntermCpfCnpjNif;
        private XRLabel valIntermCpfCnpjNif;
        private XRLabel xrlHdr_IntermInscricaoMunicipal;
        private XRLabel valIntermInscricaoMunicipal;
        private XRLabel xrlHdr_IntermTelefone;
        private XRLabel valIntermTelefone;
        private XRLabel xrlHdr_IntermNome;
        private XRLabel valIntermNome;
        private XRLabel xrlHdr_IntermMunicipio;
        private XRLabel valIntermMunicipio;
        private XRLabel xrlHdr_IntermCEP;
        private XRLabel valIntermCEP;
        private XRLabel xrlHdr_IntermEndereco;
        private XRLabel valIntermEndereco;
        private XRLabel xrlHdr_IntermEmail;
        private XRLabel valIntermEmail;
        private XRLabel lblIntermediarioMsg;
        private XRLabel xrlBlocoServico;
        private XRLabel xrlTitBlocoServico;
        private XRLabel xrlHdr_ServCodTributacaoNacional;
        private XRLabel valServCodTributacaoNacional;
        private XRLabel xrlHdr_ServCodigoNBS;
        private XRLabel valServCodigoNBS;
        private XRLabel xrlHdr_ServLocalPrestacao;
        private XRLabel valServLocalPrestacao;
        private XRLabel valServDescricaoTributacao;
        private XRLabel xrlHdr_ServDescricaoServico;
        private XRLabel valServDescricaoServico;
        private XRLabel xrlBlocoTribMun;
        private XRLabel xrlTitBlocoTribMun;
        private XRLabel xrlHdr_IssTipoTributacao;
        private XRLabel valIssTipoTributacao;
        private XRLabel xrlHdr_IssMunicipioIncidencia;
        private XRLabel valIssMunicipioIncidencia;
        private XRLabel xrlHdr_IssRegimeEspecial;
        private XRLabel valIssRegimeEspecial;
        private XRLabel xrlHdr_IssTipoImunidade;
        private XRLabel valIssTipoImunidade;
        private XRLabel xrlHdr_IssSuspensaoExigibilidade;
        private XRLabel valIssSuspensaoExigibilidade;
        private XRLabel xrlHdr_IssNumProcessoSuspensao;
        private XRLabel valIssNumProcessoSuspensao;
        private XRLabel xrlHdr_IssBeneficioMunicipal;
        private XRLabel valIssBeneficioMunicipal;
        private XRLabel xrlHdr_IssCalculoBM;
        private XRLabel valIssCalculoBM;
        private XRLabel xrlHdr_IssTotalDeducoes;
        private XRLabel valIssTotalDeducoes;
        private XRLabel xrlHdr_IssDescontoIncondicionado;
        private XRLabel valIssDescontoIncondicionado;
        private XRLabel xrlHdr_IssBaseCalculo;
        private XRLabel valIssBaseCalculo;
        private XRLabel xrlHdr_IssAliquota;
        private XRLabel valIssAliquota;
        private XRLabel xrlHdr_IssRetencao;
        private XRLabel valIssRetencao;
        private XRLabel xrlHdr_IssApurado;
        private XRLabel valIssApurado;
        private XRLabel lblIssqnMsg;
        private XRLabel xrlBlocoTribFed;
        private XRLabel xrlTitBlocoTribFed;
        private XRLabel xrlHdr_FedIRRF;
        private XRLabel valFedIRRF;
        private XRLabel xrlHdr_FedContribPrevidenciaria;
        private XRLabel valFedContribPrevidenciaria;
        private XRLabel xrlHdr_FedContribSociais;
        private XRLabel valFedContribSociais;
        private XRLabel xrlHdr_FedPisDebito;
        private XRLabel valFedPisDebito;
        private XRLabel xrlHdr_FedCofinsDebito;
        private XRLabel valFedCofinsDebito;
        private XRLabel xrlHdr_FedDescricaoContribSociais;
        private XRLabel valFedDescricaoContribSociais;
        private XRLabel xrlBlocoIbsCbs;
        private XRLabel xrlTitBlocoIbsCbs;
        private XRLabel xrlHdr_IbsCstClassTrib;
        private XRLabel valIbsCstClassTrib;
        private XRLabel xrlHdr_IbsIndOpCombo;
        private XRLabel valIbsIndOpCombo;
        private XRLabel xrlHdr_IbsExclusoesReducoes;
        private XRLabel valIbsExclusoesReducoes;
        private XRLabel xrlHdr_IbsBaseCalculoApos;
        private XRLabel valIbsBaseCalculoApos;
        private XRLabel xrlHdr_IbsRedAliqCombo;
        private XRLabel valIbsRedAliqCombo;
        private XRLabel xrlHdr_IbsAliqEstadualMun;
        private XRLabel valIbsAliqEstadualMun;
        private XRLabel xrlHdr_IbsAliqEfetMun;
        private XRLabel valIbsAliqEfetMun;
        private XRLabel xrlHdr_IbsValorApuradoMun;
        private XRLabel valIbsValorApuradoMun;
        private XRLabel xrlHdr_IbsAliqEfetivaEst;
        private XRLabel valIbsAliqEfetivaEst;
        private XRLabel xrlHdr_IbsValorApuradoEst;
        private XRLabel valIbsValorApuradoEst;
        private XRLabel xrlHdr_IbsValorTotalApurado;
        private XRLabel valIbsValorTotalApurado;
        private XRLabel xrlHdr_CbsAliquota;
        private XRLabel valCbsAliquota;
        private XRLabel xrlHdr_CbsAliqEfetiva;
        private XRLabel valCbsAliqEfetiva;
        private XRLabel xrlHdr_CbsValorTotalApurado;
        private XRLabel valCbsValorTotalApurado;
        private XRLabel xrlBlocoValorTotal;
        private XRLabel xrlTitBlocoValorTotal;
        private XRLabel xrlHdr_TotValorServico;
        private XRLabel valTotValorServico;
        private XRLabel xrlHdr_TotDescontoIncondicionado;
        private XRLabel valTotDescontoIncondicionado;
        private XRLabel xrlHdr_TotDescontoCondicionado;
        private XRLabel valTotDescontoCondicionado;
        private XRLabel xrlHdr_TotRetencoesTotais;
        private XRLabel valTotRetencoesTotais;
        private XRLabel xrlHdr_TotValorLiquido;
        private XRLabel valTotValorLiquido;
        private XRLabel xrlHdr_TotIBSCBS;
        private XRLabel valTotIBSCBS;
        private XRLabel xrlBord_TotValorLiquidoComIBSCBS;
        private XRLabel xrlHdr_TotValorLiquidoComIBSCBS;
        private XRLabel valTotValorLiquidoComIBSCBS;
        private XRLabel xrlBlocoTotaisAprox;
        private XRLabel xrlTitBlocoTotaisAprox;
        private XRLabel xrlHdr_TotaisFederais;
        private XRLabel valTotaisFederais;
        private XRLabel xrlHdr_TotaisEstaduais;
        private XRLabel valTotaisEstaduais;
        private XRLabel xrlHdr_TotaisMunicipais;
        private XRLabel valTotaisMunicipais;
        private XRLabel xrlBlocoInfoComp;
        private XRLabel xrlTitBlocoInfoComp;
        private XRLabel lblInformacoesComplementares;
        private XRLabel xrlBlocoCanhoto;
        private XRLabel xrlCanhotoDiv1;
        private XRLabel xrlCanhotoDiv2;
        private XRLabel lblCanhotoData;
        private XRLabel lblCanhotoAssinatura;
        private XRLabel lblCanhotoChaveTit;
        private XRLabel valCanhotoChave;
        private XRLabel xrlBordaExterna;

        /// <summary>
        /// Runs InitializeComponent, which creates the designer fields, before the logo is
        /// assigned, and subscribes the per-row handler that drives block visibility.
        /// </summary>
        public DANFSeReports()
        {
            CarregarControles = false;

            InitializeComponent();

            if (xrcLogo != null)
            {
                // The null check covers designer layouts that have no logo control.
                xrcLogo.Image = ImagensHelpers.GetLogoNFSeHorizontal();
            }

            // Keeps the embedded logo and the QR code from being re-encoded as JPEG during PDF
            // export.
            ExportOptions.Pdf.ConvertImagesToJpeg = false;

            Detalhes.BeforePrint += Detalhes_BeforePrint;
        }

        public override string TituloReport
        {
            get { return "DANFSe"; }
        }

        /// <summary>
        /// Expects "Empresa" and "NumNota" in parametros. A missing key throws KeyNotFoundException
        /// from the dictionary indexer, and a non-numeric value throws from Convert.ToInt32, before
        /// any query runs.
        /// </summary>
        public override void Carregar(Dictionary<string, object> parametros)
        {
            var empresa = Convert.ToInt32(parametros["Empresa"]);
            var numNota = Convert.ToInt32(parametros["NumNota"]);

            // A blank or absent XML means the invoice has no authorized document yet, so loading
            // stops with an explanatory exception and no report is started.
            var dados = ConsultarDadosNFSe(empresa, numNota);
            if (string.IsNullOrWhiteSpace(dados.Xml))
            {
                throw new InvalidOperationException(
                    "Não é possível gerar o DANFSe: a NFS-e Nacional ainda não foi transmitida. " +
                    "O XML autorizado da nota não foi gerado. Transmita a nota fiscal para obter o " +
                    "número/chave e o XML antes de imprimir o DANFSe.");
            }

            // The situation is not taken from the XML. It is derived from the database status and
            // substitution number, and it overrides whatever the parser left in the model.
            var model = DANFSeXmlParser.Parse(dados.Xml);
            model.Situacao = DeterminarSituacao(dados.StatusNf, dados.NumNfSub);
            model.SituacaoTexto = DescreverSituacao(model.Situacao);

            // Must run after Situacao is known and before StartReport, so that the watermark
            // applies to the document as it is generated.
            AplicarMarcaDagua(model.Situacao);

            // Each lookup returns null for a blank or "-" code, or for an unknown city. The checks
            // below then keep the municipality text the parser produced and overwrite it only with
            // a name actually found.
            var municTomador = ConsultarMunicipio(model.TomaCodMun);
            var municDest = ConsultarMunicipio(model.DestCodMun);
            var municIntermediario = ConsultarMunicipio(model.IntermCodMun);
            if (!string.IsNullOrEmpty(municTomador)) model.TomaMunicipio = municTomador;
            if (!string.IsNullOrEmpty(municDest)) model.DestMunicipio = municDest;
            if (!string.IsNullOrEmpty(municIntermediario)) model.IntermMunicipio = municIntermediario;

            var chave = model.ChaveAcesso;
            // Names the output after the access key. A blank key or the "-" placeholder falls back
            // to the invoice number, so note 123 becomes "DANFSe_123".
            DisplayName = !string.IsNullOrWhiteSpace(chave) && chave != "-" ? chave : $"DANFSe_{numNota}";

            // The report always receives exactly one data row, so Detalhes_BeforePrint sees a
            // single model.
            StartReport(new List<DANFSeModelReport> { model });
        }

        /// <summary>
        /// Joins the electronic-invoice row with the invoice header on company and number and reads
        /// only the first match. A substitution number stored as NULL is reported as 0 through
        /// ISNULL.
        /// </summary>
        private DadosNFSe ConsultarDadosNFSe(int empresa, int numNota)
        {
            const string query = @"SELECT TOP 1 s.ArquivoXML_nfse, n.Status_nf,
       ISNULL(s.NumNfSub_nfse, 0) AS NumNfSub
FROM NotaFiscalServElet s
INNER JOIN NotasFiscais n ON n.Empresa_nf = s.Empresa_nfse AND n.Num_nf = s.NumNf_nfse
WHERE s.Empresa_nfse = @Empresa AND s.NumNf_nfse = @NumNota";

            var parameters = new IUAUReportsParameter[]
            {
                ReportsConnectionSQL.SQLAddParameter("@Empresa", typeof(int), empresa),
                ReportsConnectionSQL.SQLAddParameter("@NumNota", typeof(int), numNota)
            };

            var dados = new DadosNFSe();
            DataTable dt = ReportsConnectionSQL.SQLExecuteToDataTable(query, "NFSe", parameters);
            // With no matching row, the DadosNFSe is returned with no fields assigned, and
            // Carregar's blank-XML check decides what happens next.
            if (dt == null || dt.Rows.Count == 0) return dados;

            var row = dt.Rows[0];
            // DBNull values are mapped to an empty string or 0 so that the callers never have to
            // test for database nulls.
            dados.Xml = row["ArquivoXML_nfse"] == DBNull.Value ? string.Empty : row["ArquivoXML_nfse"].ToString();
            dados.StatusNf = row["Status_nf"] == DBNull.Value ? 0 : Convert.ToInt32(row["Status_nf"]);
            dados.NumNfSub = row["NumNfSub"] == DBNull.Value ? 0 : Convert.ToInt32(row["NumNfSub"]);
            return dados;
        }

        /// <summary>
        /// Resolves an IBGE municipality code to "Name / UF" text, considering only rows whose
        /// AtInat_cid is 0.
        /// </summary>
        private string ConsultarMunicipio(string codIbge)
        {
            // "-" is treated like a missing code, matching the placeholder value the model uses
            // for absent fields.
            if (string.IsNullOrWhiteSpace(codIbge) || codIbge == "-") return null;

            const string query = @"SELECT TOP 1 Desc_cid, DescUF_cid FROM Cidades WHERE CodIBGE_cid = @cod AND AtInat_cid = 0";

            var parameters = new IUAUReportsParameter[]
            {
                ReportsConnectionSQL.SQLAddParameter("@cod", typeof(string), codIbge)
            };

            DataTable dt = ReportsConnectionSQL.SQLExecuteToDataTable(query, "Cidade", parameters);
            if (dt == null || dt.Rows.Count == 0) return null;

            var nome = dt.Rows[0]["Desc_cid"] == DBNull.Value ? string.Empty : dt.Rows[0]["Desc_cid"].ToString().Trim();
            var uf = dt.Rows[0]["DescUF_cid"] == DBNull.Value ? string.Empty : dt.Rows[0]["DescUF_cid"].ToString().Trim();

            // A row with an empty city name counts as not found. A missing state abbreviation
            // still returns the bare name, for example "Campinas" instead of "Campinas / SP".
            if (string.IsNullOrEmpty(nome)) return null;
            return !string.IsNullOrEmpty(uf) ? nome + " / " + uf : nome;
        }

        // Substituição (NumNfSub_nfse) tem prioridade sobre cancelamento (Status_nf = 1)
        private DANFSeSituacao DeterminarSituacao(int statusNf, int numNfSub)
        {
            // Example: numNfSub 57 with statusNf 1 yields Substituida, and the status is never
            // examined. Only statusNf exactly 1 with numNfSub 0 or less yields Cancelada. Every
            // other combination is Normal.
            if (numNfSub > 0) return DANFSeSituacao.Substituida;
            if (statusNf == 1) return DANFSeSituacao.Cancelada;
            return DANFSeSituacao.Normal;
        }

        /// <summary>
        /// Returns the Portuguese label stored in SituacaoTexto. Any value that is not Cancelada or
        /// Substituida falls to "Normal".
        /// </summary>
        private string DescreverSituacao(DANFSeSituacao s)
        {
            switch (s)
            {
                case DANFSeSituacao.Cancelada: return "Cancelada";
                case DANFSeSituacao.Substituida: return "Substituída";
                default: return "Normal";
            }
        }

        /// <summary>
        /// Runs when the detail band is about to print the current model row. It sets values that
        /// depend on that row and the visibility of the optional blocks.
        /// </summary>
        private void Detalhes_BeforePrint(object sender, PrintEventArgs e)
        {
            try
            {
                // Returns without changes when the current row is not a DANFSeModelReport, which
                // leaves the designer defaults in place.
                var m = GetCurrentRow() as DANFSeModelReport;
                if (m == null) return;

                if (xrcQrCode != null)
                {
                    // The QR content is a fixed public-consultation address followed by the access
                    // key. A null key is replaced by an empty string, so the text is never null.
                    xrcQrCode.Text = "https://www.nfse.gov.br/ConsultaPublica/?tpc=1&chave=" + (m.ChaveAcesso ?? string.Empty);
                }

                if (lblHomologacao != null)
                {
                    // The label is shown only when the model's Homologacao flag is true and is
                    // hidden otherwise, so a reused instance never keeps a stale value.
                    lblHomologacao.Visible = m.Homologacao;
                }

                // Suppressions run before collapses, so the collapse step sees the visibility that
                // the suppressions have just set.
                AplicarSupressoes(m);
                AplicarColapsos(m);
            }
            catch (Exception)
            {
                // Cancels printing of the band and then rethrows the original exception, so the
                // failure reaches the caller instead of producing a partly filled page.
                e.Cancel = true;
                throw;
            }
        }

        /// <summary>
        /// For a Normal situation the text is cleared, which removes any watermark left by an
        /// earlier load. Only Cancelada and Substituida get visible text and styling.
        /// </summary>
        private void AplicarMarcaDagua(DANFSeSituacao situacao)
        {
            if (situacao == DANFSeSituacao.Normal)
            {
                Watermark.Text = string.Empty;
                return;
            }

            // Any situation that is neither Normal nor Cancelada is labelled "SUBSTITUÍDA".
            Watermark.Text = situacao == DANFSeSituacao.Cancelada ? "CANCELADA" : "SUBSTITUÍDA";
            Watermark.Font = new Font("Arial", 60, FontStyle.Bold);
            Watermark.ForeColor = Color.FromArgb(166, 166, 166);
            Watermark.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal;
            // The wide page range applies the mark to every page the document could produce.
            Watermark.PageRange = "1-99999";
            // ShowBehind false draws the text over the content. The light grey colour and a
            // transparency of 120 on the 0–255 scale keep the content underneath readable.
            Watermark.ShowBehind = false;
            Watermark.TextTransparency = 120;
        }

        /// <summary>
        /// Decides each optional block from a model flag. When a block's data is absent, its value,
        /// caption and title controls are hidden and its message label is shown in their place.
        /// </summary>
        private void AplicarSupressoes(DANFSeModelReport m)
        {
            ToggleBloco(m.TomadorIdentificado, lblTomadorMsg,
                "valToma", "xrlHdr_Toma", "xrlTitBlocoTomador");

            ToggleBloco(m.IntermediarioIdentificado, lblIntermediarioMsg,
                "valInterm", "xrlHdr_Interm", "xrlTitBlocoIntermediario");

            ToggleBloco(m.IssqnAplicavel, lblIssqnMsg,
                "valIss", "xrlHdr_Iss", "xrlTitBlocoTribMun");

            // The destinatário block is shown only when a recipient is identified and differs from
            // the tomador. When the recipient and the tomador are the same person, the data is not
            // printed twice.
            bool destinatarioVisivel = m.DestinatarioIdentificado && !m.DestinatarioIgualTomador;
            ToggleBloco(destinatarioVisivel, lblDestinatarioMsg,
                "valDest", "xrlHdr_Dest", "xrlTitBlocoDestinatario");

            // Either reason for hiding the block gets its own message text. The text is set after
            // ToggleBloco, which has already made the label visible.
            if (lblDestinatarioMsg != null && !destinatarioVisivel)
            {
                lblDestinatarioMsg.Text = m.DestinatarioIgualTomador
                    ? "O DESTINATÁRIO É O PRÓPRIO TOMADOR/ADQUIRENTE DA OPERAÇÃO"
                    : "DESTINATÁRIO DA OPERAÇÃO NÃO IDENTIFICADO NA NFS-e";
            }
        }

        /// <summary>
        /// Switches a block between data and message by control-name prefix instead of by explicit
        /// field references. Any control added to Detalhes whose name starts with one of the
        /// prefixes follows the flag automatically. A block's border label, such as
        /// xrlBlocoTomador, matches none of the prefixes and stays visible.
        /// </summary>
        private void ToggleBloco(bool identificado, DevExpress.XtraReports.UI.XRLabel msg, params string[] prefixos)
        {
            // The message label is the inverse of the data controls, so exactly one of the two is
            // visible when msg is present.
            if (msg != null) msg.Visible = !identificado;

            // Only the direct children of the detail band are scanned. The list is a snapshot, so
            // changing Visible inside the loop cannot disturb the enumeration.
            var controles = Detalhes.Controls.Cast<DevExpress.XtraReports.UI.XRControl>().ToList();
            foreach (var c in controles)
            {
                // Controls without a name are skipped, because they cannot match any prefix.
                if (string.IsNullOrEmpty(c.Name)) continue;
                foreach (var pref in prefixos)
                {
                    // The match is ordinal and case-sensitive. For example, "valTomaCEP" matches
                    // "valToma", but "valtomaCEP" would not. The break stops the search at the
                    // first matching prefix, because each control needs to be set only once.
                    if (c.Name.StartsWith(pref, StringComparison.Ordinal))
                    {
                        c.Visible = identificado;
                        break;
                    }
                }
            }
        }
    }
}
