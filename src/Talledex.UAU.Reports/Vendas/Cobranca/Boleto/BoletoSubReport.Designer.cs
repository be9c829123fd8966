using System.Drawing;
using Talledex.UAU.Reports.Core.BaseReports;

namespace Talledex.UAU.Reports.Vendas.Cobranca.Boleto {
    partial class BoletoSubReport {
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent() {
            DevExpress.XtraPrinting.BarCode.Interleaved2of5Generator interleaved2of5Generator1 = new DevExpress.XtraPrinting.BarCode.Interleaved2of5Generator();
            this.DetailReport = new DevExpress.XtraReports.UI.DetailReportBand();
            this.Detail = new DevExpress.XtraReports.UI.DetailBand();
            this.GroupHeader1 = new DevExpress.XtraReports.UI.GroupHeaderBand();
            this.imagemQrCode = new DevExpress.XtraReports.UI.XRPictureBox();
            this.labelTitleInstrucoes = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel2 = new DevExpress.XtraReports.UI.XRLabel();
            this.labelAutenticacao = new DevExpress.XtraReports.UI.XRLabel();
            this.barCode = new DevExpress.XtraReports.UI.XRBarCode();
            this.codBaixa = new DevExpress.XtraReports.UI.XRLabel();
            this.labelCodBaixa = new DevExpress.XtraReports.UI.XRLabel();
            this.cnpjCpfAval = new DevExpress.XtraReports.UI.XRLabel();
            this.labelCnpjCpfAval = new DevExpress.XtraReports.UI.XRLabel();
            this.sacadorAval = new DevExpress.XtraReports.UI.XRLabel();
            this.labelSacadorAval = new DevExpress.XtraReports.UI.XRLabel();
            this.pagador = new DevExpress.XtraReports.UI.XRLabel();
            this.cnpjCpfPag = new DevExpress.XtraReports.UI.XRLabel();
            this.labelCnpjCpfPag = new DevExpress.XtraReports.UI.XRLabel();
            this.labelPagador = new DevExpress.XtraReports.UI.XRLabel();
            this.valorCobrado = new DevExpress.XtraReports.UI.XRLabel();
            this.labelValorCobrado = new DevExpress.XtraReports.UI.XRLabel();
            this.outrosAcresc = new DevExpress.XtraReports.UI.XRLabel();
            this.labelOutrosAcresc = new DevExpress.XtraReports.UI.XRLabel();
            this.moraMultaJuros = new DevExpress.XtraReports.UI.XRLabel();
            this.labelMoraMultaJuros = new DevExpress.XtraReports.UI.XRLabel();
            this.outrasDedAbat = new DevExpress.XtraReports.UI.XRLabel();
            this.labelOutrasDedAbat = new DevExpress.XtraReports.UI.XRLabel();
            this.desconto = new DevExpress.XtraReports.UI.XRLabel();
            this.labelDesconto = new DevExpress.XtraReports.UI.XRLabel();
            this.valorDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.labelValorDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.nossoNumero = new DevExpress.XtraReports.UI.XRLabel();
            this.labelNossoNumero = new DevExpress.XtraReports.UI.XRLabel();
            this.agenciaCod = new DevExpress.XtraReports.UI.XRLabel();
            this.labelAgenciaCod = new DevExpress.XtraReports.UI.XRLabel();
            this.vencimento = new DevExpress.XtraReports.UI.XRLabel();
            this.labelVencimento = new DevExpress.XtraReports.UI.XRLabel();
            this.usoBanco = new DevExpress.XtraReports.UI.XRLabel();
            this.carteira = new DevExpress.XtraReports.UI.XRLabel();
            this.labelUsoBanco = new DevExpress.XtraReports.UI.XRLabel();
            this.labelCarteira = new DevExpress.XtraReports.UI.XRLabel();
            this.especieMoeda = new DevExpress.XtraReports.UI.XRLabel();
            this.labelEspecieMoeda = new DevExpress.XtraReports.UI.XRLabel();
            this.labelInstrucoes = new DevExpress.XtraReports.UI.XRLabel();
            this.qtdeMoeda = new DevExpress.XtraReports.UI.XRLabel();
            this.labelQtdeMoeda = new DevExpress.XtraReports.UI.XRLabel();
            this.valor = new DevExpress.XtraReports.UI.XRLabel();
            this.labelValor = new DevExpress.XtraReports.UI.XRLabel();
            this.dataProc = new DevExpress.XtraReports.UI.XRLabel();
            this.labelDataProc = new DevExpress.XtraReports.UI.XRLabel();
            this.aceite = new DevExpress.XtraReports.UI.XRLabel();
            this.labelAceite = new DevExpress.XtraReports.UI.XRLabel();
            this.especieDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.labelEspecieDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.numDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.labelNumDocumento = new DevExpress.XtraReports.UI.XRLabel();
            this.dataDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.labelDataDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.labelCpfCnpjPagador = new DevExpress.XtraReports.UI.XRLabel();
            this.cpfCnpjPagador = new DevExpress.XtraReports.UI.XRLabel();
            this.beneficiario = new DevExpress.XtraReports.UI.XRLabel();
            this.numBanco = new DevExpress.XtraReports.UI.XRLabel();
            this.logoBanco = new DevExpress.XtraReports.UI.XRPictureBox();
            this.labelBeneficiario = new DevExpress.XtraReports.UI.XRLabel();
            this.localPagamento = new DevExpress.XtraReports.UI.XRLabel();
            this.labelLocalPagamento = new DevExpress.XtraReports.UI.XRLabel();
            this.linhaDigitavel = new DevExpress.XtraReports.UI.XRLabel();
            this.pNumBanco = new DevExpress.XtraReports.Parameters.Parameter();
            this.pSeuNumero = new DevExpress.XtraReports.Parameters.Parameter();
            ((System.ComponentModel.ISupportInitialize)(this.UAUDataSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTable1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // UAUDataSource
            // 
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
            this.Detail,
            this.GroupHeader1});
            this.DetailReport.DataMember = "Boleto";
            this.DetailReport.DataSource = this.UAUDataSource;
            this.DetailReport.FilterString = "[numBanco] = ?pNumBanco And [seuNumero] = ?pSeuNumero";
            this.DetailReport.Level = 0;
            this.DetailReport.Name = "DetailReport";
            // 
            // Detail
            // 
            this.Detail.Expanded = false;
            this.Detail.Font = new System.Drawing.Font("Courier New", 6.75F);
            this.Detail.HeightF = 0F;
            this.Detail.Name = "Detail";
            this.Detail.StylePriority.UseFont = false;
            // 
            // GroupHeader1
            // 
            this.GroupHeader1.Controls.AddRange(new DevExpress.XtraReports.UI.XRControl[] {
            this.imagemQrCode,
            this.labelTitleInstrucoes,
            this.xrLabel2,
            this.labelAutenticacao,
            this.barCode,
            this.codBaixa,
            this.labelCodBaixa,
            this.cnpjCpfAval,
            this.labelCnpjCpfAval,
            this.sacadorAval,
            this.labelSacadorAval,
            this.pagador,
            this.cnpjCpfPag,
            this.labelCnpjCpfPag,
            this.labelPagador,
            this.valorCobrado,
            this.labelValorCobrado,
            this.outrosAcresc,
            this.labelOutrosAcresc,
            this.moraMultaJuros,
            this.labelMoraMultaJuros,
            this.outrasDedAbat,
            this.labelOutrasDedAbat,
            this.desconto,
            this.labelDesconto,
            this.valorDoc,
            this.labelValorDoc,
            this.nossoNumero,
            this.labelNossoNumero,
            this.agenciaCod,
            this.labelAgenciaCod,
            this.vencimento,
            this.labelVencimento,
            this.usoBanco,
            this.carteira,
            this.labelUsoBanco,
            this.labelCarteira,
            this.especieMoeda,
            this.labelEspecieMoeda,
            this.labelInstrucoes,
            this.qtdeMoeda,
            this.labelQtdeMoeda,
            this.valor,
            this.labelValor,
            this.dataProc,
            this.labelDataProc,
            this.aceite,
            this.labelAceite,
            this.especieDoc,
            this.labelEspecieDoc,
            this.numDoc,
            this.labelNumDocumento,
            this.dataDoc,
            this.labelDataDoc,
            this.labelCpfCnpjPagador,
            this.cpfCnpjPagador,
            this.beneficiario,
            this.numBanco,
            this.logoBanco,
            this.labelBeneficiario,
            this.localPagamento,
            this.labelLocalPagamento,
            this.linhaDigitavel});
            this.GroupHeader1.GroupFields.AddRange(new DevExpress.XtraReports.UI.GroupField[] {
            new DevExpress.XtraReports.UI.GroupField("numBanco", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending),
            new DevExpress.XtraReports.UI.GroupField("seuNumero", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)});
            this.GroupHeader1.HeightF = 398.3768F;
            this.GroupHeader1.Name = "GroupHeader1";
            // 
            // imagemQrCode
            // 
            this.imagemQrCode.Borders = DevExpress.XtraPrinting.BorderSide.Bottom;
            this.imagemQrCode.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Image", null, "Boleto.qrCode_Obra")});
            this.imagemQrCode.ImageAlignment = DevExpress.XtraPrinting.ImageAlignment.MiddleCenter;
            this.imagemQrCode.LocationFloat = new DevExpress.Utils.PointFloat(414.8268F, 155.5195F);
            this.imagemQrCode.Name = "imagemQrCode";
            this.imagemQrCode.SizeF = new System.Drawing.SizeF(117.7896F, 120.9996F);
            this.imagemQrCode.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage;
            this.imagemQrCode.StylePriority.UseBorders = false;
            this.imagemQrCode.Visible = false;
            // 
            // labelTitleInstrucoes
            // 
            this.labelTitleInstrucoes.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelTitleInstrucoes.CanGrow = false;
            this.labelTitleInstrucoes.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelTitleInstrucoes.LocationFloat = new DevExpress.Utils.PointFloat(0F, 146.5192F);
            this.labelTitleInstrucoes.Name = "labelTitleInstrucoes";
            this.labelTitleInstrucoes.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelTitleInstrucoes.SizeF = new System.Drawing.SizeF(532.6165F, 9.000076F);
            this.labelTitleInstrucoes.StylePriority.UseBorders = false;
            this.labelTitleInstrucoes.StylePriority.UseFont = false;
            this.labelTitleInstrucoes.Text = "Instruções (Texto de responsabilidade do beneficiário)";
            // 
            // xrLabel2
            // 
            this.xrLabel2.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.xrLabel2.CanGrow = false;
            this.xrLabel2.Font = new System.Drawing.Font("Courier New", 9F);
            this.xrLabel2.LocationFloat = new DevExpress.Utils.PointFloat(435.1365F, 286.519F);
            this.xrLabel2.Name = "xrLabel2";
            this.xrLabel2.Padding = new DevExpress.XtraPrinting.PaddingInfo(15, 2, 0, 0, 100F);
            this.xrLabel2.SizeF = new System.Drawing.SizeF(295.4831F, 40F);
            this.xrLabel2.StylePriority.UseBorders = false;
            this.xrLabel2.StylePriority.UseFont = false;
            this.xrLabel2.StylePriority.UsePadding = false;
            // 
            // labelAutenticacao
            // 
            this.labelAutenticacao.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.labelAutenticacao.CanGrow = false;
            this.labelAutenticacao.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Bold);
            this.labelAutenticacao.LocationFloat = new DevExpress.Utils.PointFloat(469.9264F, 336.519F);
            this.labelAutenticacao.Name = "labelAutenticacao";
            this.labelAutenticacao.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelAutenticacao.SizeF = new System.Drawing.SizeF(260.0735F, 11.48813F);
            this.labelAutenticacao.StylePriority.UseBorders = false;
            this.labelAutenticacao.StylePriority.UseFont = false;
            this.labelAutenticacao.StylePriority.UseTextAlignment = false;
            this.labelAutenticacao.Text = "Autenticação - Recibo do Pagador";
            this.labelAutenticacao.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            // 
            // barCode
            // 
            this.barCode.Alignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.barCode.AutoModule = true;
            this.barCode.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.codigoBarras")});
            this.barCode.LocationFloat = new DevExpress.Utils.PointFloat(4.674874E-05F, 341.3109F);
            this.barCode.Module = 1F;
            this.barCode.Name = "barCode";
            this.barCode.Padding = new DevExpress.XtraPrinting.PaddingInfo(10, 10, 0, 0, 100F);
            this.barCode.ShowText = false;
            this.barCode.SizeF = new System.Drawing.SizeF(449.0931F, 57.06586F);
            this.barCode.StylePriority.UseFont = false;
            interleaved2of5Generator1.CalcCheckSum = false;
            interleaved2of5Generator1.WideNarrowRatio = 2F;
            this.barCode.Symbology = interleaved2of5Generator1;
            this.barCode.Text = "42593916400000011000010000021640001002000270";
            // 
            // codBaixa
            // 
            this.codBaixa.Borders = DevExpress.XtraPrinting.BorderSide.Bottom | DevExpress.XtraPrinting.BorderSide.Right;
            this.codBaixa.CanGrow = false;
            this.codBaixa.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.codBaixa")});
            this.codBaixa.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.codBaixa.LocationFloat = new DevExpress.Utils.PointFloat(660.4781F, 326.5191F);
            this.codBaixa.Name = "codBaixa";
            this.codBaixa.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.codBaixa.SizeF = new System.Drawing.SizeF(70.14154F, 10.00006F);
            this.codBaixa.StylePriority.UseBorders = false;
            this.codBaixa.StylePriority.UseFont = false;
            this.codBaixa.StylePriority.UseTextAlignment = false;
            this.codBaixa.Text = "codBaixa";
            this.codBaixa.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            // 
            // labelCodBaixa
            // 
            this.labelCodBaixa.Borders = DevExpress.XtraPrinting.BorderSide.Bottom;
            this.labelCodBaixa.CanGrow = false;
            this.labelCodBaixa.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelCodBaixa.LocationFloat = new DevExpress.Utils.PointFloat(585.9453F, 326.5191F);
            this.labelCodBaixa.Name = "labelCodBaixa";
            this.labelCodBaixa.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelCodBaixa.SizeF = new System.Drawing.SizeF(74.53278F, 10F);
            this.labelCodBaixa.StylePriority.UseBorders = false;
            this.labelCodBaixa.StylePriority.UseFont = false;
            this.labelCodBaixa.StylePriority.UseTextAlignment = false;
            this.labelCodBaixa.Text = "Código de baixa:";
            this.labelCodBaixa.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            // 
            // cnpjCpfAval
            // 
            this.cnpjCpfAval.Borders = DevExpress.XtraPrinting.BorderSide.Bottom;
            this.cnpjCpfAval.CanGrow = false;
            this.cnpjCpfAval.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.cnpjCpfAval")});
            this.cnpjCpfAval.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.cnpjCpfAval.LocationFloat = new DevExpress.Utils.PointFloat(491.6023F, 326.5191F);
            this.cnpjCpfAval.Name = "cnpjCpfAval";
            this.cnpjCpfAval.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.cnpjCpfAval.SizeF = new System.Drawing.SizeF(94.34311F, 9.999939F);
            this.cnpjCpfAval.StylePriority.UseBorders = false;
            this.cnpjCpfAval.StylePriority.UseFont = false;
            this.cnpjCpfAval.StylePriority.UseTextAlignment = false;
            this.cnpjCpfAval.Text = "cnpjCpfAval";
            this.cnpjCpfAval.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            // 
            // labelCnpjCpfAval
            // 
            this.labelCnpjCpfAval.Borders = DevExpress.XtraPrinting.BorderSide.Bottom;
            this.labelCnpjCpfAval.CanGrow = false;
            this.labelCnpjCpfAval.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelCnpjCpfAval.LocationFloat = new DevExpress.Utils.PointFloat(435.1365F, 326.519F);
            this.labelCnpjCpfAval.Name = "labelCnpjCpfAval";
            this.labelCnpjCpfAval.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelCnpjCpfAval.SizeF = new System.Drawing.SizeF(56.46344F, 10F);
            this.labelCnpjCpfAval.StylePriority.UseBorders = false;
            this.labelCnpjCpfAval.StylePriority.UseFont = false;
            this.labelCnpjCpfAval.StylePriority.UseTextAlignment = false;
            this.labelCnpjCpfAval.Text = "CNPJ/CPF:";
            this.labelCnpjCpfAval.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // sacadorAval
            // 
            this.sacadorAval.Borders = DevExpress.XtraPrinting.BorderSide.Bottom;
            this.sacadorAval.CanGrow = false;
            this.sacadorAval.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.sacadorAval")});
            this.sacadorAval.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.sacadorAval.LocationFloat = new DevExpress.Utils.PointFloat(96.47538F, 326.519F);
            this.sacadorAval.Name = "sacadorAval";
            this.sacadorAval.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.sacadorAval.SizeF = new System.Drawing.SizeF(338.521F, 10F);
            this.sacadorAval.StylePriority.UseBorders = false;
            this.sacadorAval.StylePriority.UseFont = false;
            this.sacadorAval.StylePriority.UseTextAlignment = false;
            this.sacadorAval.Text = "sacadorAval";
            this.sacadorAval.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            // 
            // labelSacadorAval
            // 
            this.labelSacadorAval.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.labelSacadorAval.CanGrow = false;
            this.labelSacadorAval.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelSacadorAval.LocationFloat = new DevExpress.Utils.PointFloat(6.357829E-05F, 326.519F);
            this.labelSacadorAval.Name = "labelSacadorAval";
            this.labelSacadorAval.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelSacadorAval.SizeF = new System.Drawing.SizeF(96.47535F, 10F);
            this.labelSacadorAval.StylePriority.UseBorders = false;
            this.labelSacadorAval.StylePriority.UseFont = false;
            this.labelSacadorAval.Text = "Beneficiário Final:";
            // 
            // pagador
            // 
            this.pagador.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.pagador.CanGrow = false;
            this.pagador.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.pagador")});
            this.pagador.Font = new System.Drawing.Font("Courier New", 8.25F);
            this.pagador.LocationFloat = new DevExpress.Utils.PointFloat(0F, 286.519F);
            this.pagador.Multiline = true;
            this.pagador.Name = "pagador";
            this.pagador.Padding = new DevExpress.XtraPrinting.PaddingInfo(15, 2, 0, 0, 100F);
            this.pagador.SizeF = new System.Drawing.SizeF(434.9964F, 40F);
            this.pagador.StylePriority.UseBorders = false;
            this.pagador.StylePriority.UseFont = false;
            this.pagador.StylePriority.UsePadding = false;
            this.pagador.Text = "pagador";
            // 
            // cnpjCpfPag
            // 
            this.cnpjCpfPag.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.cnpjCpfPag.CanGrow = false;
            this.cnpjCpfPag.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.cnpjCpfPag")});
            this.cnpjCpfPag.Font = new System.Drawing.Font("Courier New", 6.75F);
            this.cnpjCpfPag.LocationFloat = new DevExpress.Utils.PointFloat(491.6023F, 276.519F);
            this.cnpjCpfPag.Name = "cnpjCpfPag";
            this.cnpjCpfPag.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.cnpjCpfPag.SizeF = new System.Drawing.SizeF(239.02F, 10F);
            this.cnpjCpfPag.StylePriority.UseBorders = false;
            this.cnpjCpfPag.StylePriority.UseFont = false;
            this.cnpjCpfPag.StylePriority.UseTextAlignment = false;
            this.cnpjCpfPag.Text = "cnpjCpfPag";
            this.cnpjCpfPag.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            // 
            // labelCnpjCpfPag
            // 
            this.labelCnpjCpfPag.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.labelCnpjCpfPag.CanGrow = false;
            this.labelCnpjCpfPag.Font = new System.Drawing.Font("Courier New", 6.75F);
            this.labelCnpjCpfPag.LocationFloat = new DevExpress.Utils.PointFloat(435F, 276.519F);
            this.labelCnpjCpfPag.Name = "labelCnpjCpfPag";
            this.labelCnpjCpfPag.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelCnpjCpfPag.SizeF = new System.Drawing.SizeF(56.6F, 10F);
            this.labelCnpjCpfPag.StylePriority.UseBorders = false;
            this.labelCnpjCpfPag.StylePriority.UseFont = false;
            this.labelCnpjCpfPag.Text = "CNPJ/CPF:";
            // 
            // labelPagador
            // 
            this.labelPagador.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelPagador.CanGrow = false;
            this.labelPagador.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelPagador.LocationFloat = new DevExpress.Utils.PointFloat(0F, 276.519F);
            this.labelPagador.Name = "labelPagador";
            this.labelPagador.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelPagador.SizeF = new System.Drawing.SizeF(435F, 10F);
            this.labelPagador.StylePriority.UseBorders = false;
            this.labelPagador.StylePriority.UseFont = false;
            this.labelPagador.Text = "Pagador:";
            // 
            // valorCobrado
            // 
            this.valorCobrado.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.valorCobrado.CanGrow = false;
            this.valorCobrado.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.valorCobrado")});
            this.valorCobrado.Font = new System.Drawing.Font("Courier New", 9F);
            this.valorCobrado.LocationFloat = new DevExpress.Utils.PointFloat(532.6204F, 259.5191F);
            this.valorCobrado.Name = "valorCobrado";
            this.valorCobrado.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.valorCobrado.SizeF = new System.Drawing.SizeF(198F, 17F);
            this.valorCobrado.StylePriority.UseBorders = false;
            this.valorCobrado.StylePriority.UseFont = false;
            this.valorCobrado.StylePriority.UseTextAlignment = false;
            this.valorCobrado.Text = "valorCobrado";
            this.valorCobrado.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // labelValorCobrado
            // 
            this.labelValorCobrado.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right;
            this.labelValorCobrado.CanGrow = false;
            this.labelValorCobrado.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelValorCobrado.LocationFloat = new DevExpress.Utils.PointFloat(532.6204F, 250.5192F);
            this.labelValorCobrado.Name = "labelValorCobrado";
            this.labelValorCobrado.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelValorCobrado.SizeF = new System.Drawing.SizeF(197.9999F, 8.999878F);
            this.labelValorCobrado.StylePriority.UseBorders = false;
            this.labelValorCobrado.StylePriority.UseFont = false;
            this.labelValorCobrado.Text = " (=) Valor Cobrado";
            // 
            // outrosAcresc
            // 
            this.outrosAcresc.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.outrosAcresc.CanGrow = false;
            this.outrosAcresc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.outrosAcresc")});
            this.outrosAcresc.Font = new System.Drawing.Font("Courier New", 9F);
            this.outrosAcresc.LocationFloat = new DevExpress.Utils.PointFloat(532.6199F, 233.5192F);
            this.outrosAcresc.Name = "outrosAcresc";
            this.outrosAcresc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.outrosAcresc.SizeF = new System.Drawing.SizeF(198F, 17F);
            this.outrosAcresc.StylePriority.UseBorders = false;
            this.outrosAcresc.StylePriority.UseFont = false;
            this.outrosAcresc.StylePriority.UseTextAlignment = false;
            this.outrosAcresc.Text = "outrosAcresc";
            this.outrosAcresc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // labelOutrosAcresc
            // 
            this.labelOutrosAcresc.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right;
            this.labelOutrosAcresc.CanGrow = false;
            this.labelOutrosAcresc.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelOutrosAcresc.LocationFloat = new DevExpress.Utils.PointFloat(532.6204F, 224.5193F);
            this.labelOutrosAcresc.Name = "labelOutrosAcresc";
            this.labelOutrosAcresc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelOutrosAcresc.SizeF = new System.Drawing.SizeF(197.9999F, 8.999878F);
            this.labelOutrosAcresc.StylePriority.UseBorders = false;
            this.labelOutrosAcresc.StylePriority.UseFont = false;
            this.labelOutrosAcresc.Text = " (+) Outros Acréscimos";
            // 
            // moraMultaJuros
            // 
            this.moraMultaJuros.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.moraMultaJuros.CanGrow = false;
            this.moraMultaJuros.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.moraMultaJuros")});
            this.moraMultaJuros.Font = new System.Drawing.Font("Courier New", 9F);
            this.moraMultaJuros.LocationFloat = new DevExpress.Utils.PointFloat(532.6199F, 207.5193F);
            this.moraMultaJuros.Name = "moraMultaJuros";
            this.moraMultaJuros.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.moraMultaJuros.SizeF = new System.Drawing.SizeF(198F, 17F);
            this.moraMultaJuros.StylePriority.UseBorders = false;
            this.moraMultaJuros.StylePriority.UseFont = false;
            this.moraMultaJuros.StylePriority.UseTextAlignment = false;
            this.moraMultaJuros.Text = "moraMultaJuros";
            this.moraMultaJuros.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // labelMoraMultaJuros
            // 
            this.labelMoraMultaJuros.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right;
            this.labelMoraMultaJuros.CanGrow = false;
            this.labelMoraMultaJuros.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelMoraMultaJuros.LocationFloat = new DevExpress.Utils.PointFloat(532.6199F, 198.5195F);
            this.labelMoraMultaJuros.Name = "labelMoraMultaJuros";
            this.labelMoraMultaJuros.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelMoraMultaJuros.SizeF = new System.Drawing.SizeF(197.9999F, 8.999878F);
            this.labelMoraMultaJuros.StylePriority.UseBorders = false;
            this.labelMoraMultaJuros.StylePriority.UseFont = false;
            this.labelMoraMultaJuros.Text = " (+) Mora/Multa/Juros";
            // 
            // outrasDedAbat
            // 
            this.outrasDedAbat.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.outrasDedAbat.CanGrow = false;
            this.outrasDedAbat.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.outrasDedAbat")});
            this.outrasDedAbat.Font = new System.Drawing.Font("Courier New", 9F);
            this.outrasDedAbat.LocationFloat = new DevExpress.Utils.PointFloat(532.6203F, 181.5194F);
            this.outrasDedAbat.Name = "outrasDedAbat";
            this.outrasDedAbat.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.outrasDedAbat.SizeF = new System.Drawing.SizeF(197.9994F, 17F);
            this.outrasDedAbat.StylePriority.UseBorders = false;
            this.outrasDedAbat.StylePriority.UseFont = false;
            this.outrasDedAbat.StylePriority.UseTextAlignment = false;
            this.outrasDedAbat.Text = "outrasDedAbat";
            this.outrasDedAbat.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // labelOutrasDedAbat
            // 
            this.labelOutrasDedAbat.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right;
            this.labelOutrasDedAbat.CanGrow = false;
            this.labelOutrasDedAbat.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelOutrasDedAbat.LocationFloat = new DevExpress.Utils.PointFloat(532.6199F, 172.5194F);
            this.labelOutrasDedAbat.Name = "labelOutrasDedAbat";
            this.labelOutrasDedAbat.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelOutrasDedAbat.SizeF = new System.Drawing.SizeF(197.9999F, 8.999939F);
            this.labelOutrasDedAbat.StylePriority.UseBorders = false;
            this.labelOutrasDedAbat.StylePriority.UseFont = false;
            this.labelOutrasDedAbat.Text = " (-) Outras Deduções/Abatimentos";
            // 
            // desconto
            // 
            this.desconto.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.desconto.CanGrow = false;
            this.desconto.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.desconto")});
            this.desconto.Font = new System.Drawing.Font("Courier New", 9F);
            this.desconto.LocationFloat = new DevExpress.Utils.PointFloat(532.6223F, 155.5195F);
            this.desconto.Name = "desconto";
            this.desconto.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.desconto.SizeF = new System.Drawing.SizeF(198F, 17F);
            this.desconto.StylePriority.UseBorders = false;
            this.desconto.StylePriority.UseFont = false;
            this.desconto.StylePriority.UseTextAlignment = false;
            this.desconto.Text = "desconto";
            this.desconto.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // labelDesconto
            // 
            this.labelDesconto.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right;
            this.labelDesconto.CanGrow = false;
            this.labelDesconto.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelDesconto.LocationFloat = new DevExpress.Utils.PointFloat(532.6203F, 146.5195F);
            this.labelDesconto.Name = "labelDesconto";
            this.labelDesconto.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelDesconto.SizeF = new System.Drawing.SizeF(197.9999F, 9F);
            this.labelDesconto.StylePriority.UseBorders = false;
            this.labelDesconto.StylePriority.UseFont = false;
            this.labelDesconto.Text = " (-) Desconto";
            // 
            // valorDoc
            // 
            this.valorDoc.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.valorDoc.CanGrow = false;
            this.valorDoc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.valorDoc")});
            this.valorDoc.Font = new System.Drawing.Font("Courier New", 9F);
            this.valorDoc.LocationFloat = new DevExpress.Utils.PointFloat(532.6202F, 131.5194F);
            this.valorDoc.Name = "valorDoc";
            this.valorDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.valorDoc.SizeF = new System.Drawing.SizeF(198.0001F, 15.00002F);
            this.valorDoc.StylePriority.UseBorders = false;
            this.valorDoc.StylePriority.UseFont = false;
            this.valorDoc.StylePriority.UseTextAlignment = false;
            this.valorDoc.Text = "valorDoc";
            this.valorDoc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // labelValorDoc
            // 
            this.labelValorDoc.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelValorDoc.CanGrow = false;
            this.labelValorDoc.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelValorDoc.LocationFloat = new DevExpress.Utils.PointFloat(532.6199F, 122.5196F);
            this.labelValorDoc.Name = "labelValorDoc";
            this.labelValorDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelValorDoc.SizeF = new System.Drawing.SizeF(197.9999F, 9F);
            this.labelValorDoc.StylePriority.UseBorders = false;
            this.labelValorDoc.StylePriority.UseFont = false;
            this.labelValorDoc.Text = " (=) Valor do Documento";
            // 
            // nossoNumero
            // 
            this.nossoNumero.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.nossoNumero.CanGrow = false;
            this.nossoNumero.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.nossoNumero")});
            this.nossoNumero.Font = new System.Drawing.Font("Courier New", 9F);
            this.nossoNumero.LocationFloat = new DevExpress.Utils.PointFloat(532.6199F, 107.5195F);
            this.nossoNumero.Name = "nossoNumero";
            this.nossoNumero.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.nossoNumero.SizeF = new System.Drawing.SizeF(198F, 14.99989F);
            this.nossoNumero.StylePriority.UseBorders = false;
            this.nossoNumero.StylePriority.UseFont = false;
            this.nossoNumero.StylePriority.UseTextAlignment = false;
            this.nossoNumero.Text = "nossoNumero";
            this.nossoNumero.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelNossoNumero
            // 
            this.labelNossoNumero.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelNossoNumero.CanGrow = false;
            this.labelNossoNumero.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelNossoNumero.LocationFloat = new DevExpress.Utils.PointFloat(532.6202F, 98.51958F);
            this.labelNossoNumero.Name = "labelNossoNumero";
            this.labelNossoNumero.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelNossoNumero.SizeF = new System.Drawing.SizeF(197.9999F, 9F);
            this.labelNossoNumero.StylePriority.UseBorders = false;
            this.labelNossoNumero.StylePriority.UseFont = false;
            this.labelNossoNumero.Text = "Nosso Número";
            // 
            // agenciaCod
            // 
            this.agenciaCod.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.agenciaCod.CanGrow = false;
            this.agenciaCod.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.agenciaCod")});
            this.agenciaCod.Font = new System.Drawing.Font("Courier New", 9F);
            this.agenciaCod.LocationFloat = new DevExpress.Utils.PointFloat(532.6201F, 80.51968F);
            this.agenciaCod.Name = "agenciaCod";
            this.agenciaCod.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.agenciaCod.SizeF = new System.Drawing.SizeF(198F, 17.99989F);
            this.agenciaCod.StylePriority.UseBorders = false;
            this.agenciaCod.StylePriority.UseFont = false;
            this.agenciaCod.StylePriority.UseTextAlignment = false;
            this.agenciaCod.Text = "agenciaCod";
            this.agenciaCod.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelAgenciaCod
            // 
            this.labelAgenciaCod.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelAgenciaCod.CanGrow = false;
            this.labelAgenciaCod.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelAgenciaCod.LocationFloat = new DevExpress.Utils.PointFloat(532.6201F, 71.51972F);
            this.labelAgenciaCod.Name = "labelAgenciaCod";
            this.labelAgenciaCod.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelAgenciaCod.SizeF = new System.Drawing.SizeF(197.9999F, 8.999969F);
            this.labelAgenciaCod.StylePriority.UseBorders = false;
            this.labelAgenciaCod.StylePriority.UseFont = false;
            this.labelAgenciaCod.Text = "Agência/Código do Beneficiário";
            // 
            // vencimento
            // 
            this.vencimento.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.vencimento.CanGrow = false;
            this.vencimento.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.vencimento")});
            this.vencimento.Font = new System.Drawing.Font("Courier New", 9F);
            this.vencimento.LocationFloat = new DevExpress.Utils.PointFloat(532.62F, 37.51965F);
            this.vencimento.Name = "vencimento";
            this.vencimento.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.vencimento.SizeF = new System.Drawing.SizeF(198F, 33.99992F);
            this.vencimento.StylePriority.UseBorders = false;
            this.vencimento.StylePriority.UseFont = false;
            this.vencimento.StylePriority.UseTextAlignment = false;
            this.vencimento.Text = "vencimento";
            this.vencimento.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelVencimento
            // 
            this.labelVencimento.Borders = DevExpress.XtraPrinting.BorderSide.Top | DevExpress.XtraPrinting.BorderSide.Right;
            this.labelVencimento.CanGrow = false;
            this.labelVencimento.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelVencimento.LocationFloat = new DevExpress.Utils.PointFloat(532.6235F, 28.00007F);
            this.labelVencimento.Name = "labelVencimento";
            this.labelVencimento.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelVencimento.SizeF = new System.Drawing.SizeF(198F, 9.519596F);
            this.labelVencimento.StylePriority.UseBorders = false;
            this.labelVencimento.StylePriority.UseFont = false;
            this.labelVencimento.Text = "Vencimento";
            // 
            // usoBanco
            // 
            this.usoBanco.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.usoBanco.CanGrow = false;
            this.usoBanco.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.usoBanco")});
            this.usoBanco.Font = new System.Drawing.Font("Courier New", 9F);
            this.usoBanco.LocationFloat = new DevExpress.Utils.PointFloat(0F, 131.5194F);
            this.usoBanco.Name = "usoBanco";
            this.usoBanco.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.usoBanco.SizeF = new System.Drawing.SizeF(96.47537F, 14.99988F);
            this.usoBanco.StylePriority.UseBorders = false;
            this.usoBanco.StylePriority.UseFont = false;
            this.usoBanco.StylePriority.UseTextAlignment = false;
            this.usoBanco.Text = "usoBanco";
            this.usoBanco.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // carteira
            // 
            this.carteira.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.carteira.CanGrow = false;
            this.carteira.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.carteira")});
            this.carteira.Font = new System.Drawing.Font("Courier New", 9F);
            this.carteira.LocationFloat = new DevExpress.Utils.PointFloat(96.47541F, 131.5194F);
            this.carteira.Name = "carteira";
            this.carteira.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.carteira.SizeF = new System.Drawing.SizeF(89.86237F, 14.99985F);
            this.carteira.StylePriority.UseBorders = false;
            this.carteira.StylePriority.UseFont = false;
            this.carteira.StylePriority.UseTextAlignment = false;
            this.carteira.Text = "carteira";
            this.carteira.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelUsoBanco
            // 
            this.labelUsoBanco.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right;
            this.labelUsoBanco.CanGrow = false;
            this.labelUsoBanco.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelUsoBanco.LocationFloat = new DevExpress.Utils.PointFloat(0F, 122.5194F);
            this.labelUsoBanco.Name = "labelUsoBanco";
            this.labelUsoBanco.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelUsoBanco.SizeF = new System.Drawing.SizeF(96.47538F, 9.000092F);
            this.labelUsoBanco.StylePriority.UseBorders = false;
            this.labelUsoBanco.StylePriority.UseFont = false;
            this.labelUsoBanco.Text = "Uso do banco";
            // 
            // labelCarteira
            // 
            this.labelCarteira.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelCarteira.CanGrow = false;
            this.labelCarteira.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelCarteira.LocationFloat = new DevExpress.Utils.PointFloat(96.47541F, 122.5194F);
            this.labelCarteira.Name = "labelCarteira";
            this.labelCarteira.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelCarteira.SizeF = new System.Drawing.SizeF(89.8624F, 9.000031F);
            this.labelCarteira.StylePriority.UseBorders = false;
            this.labelCarteira.StylePriority.UseFont = false;
            this.labelCarteira.Text = "Carteira";
            // 
            // especieMoeda
            // 
            this.especieMoeda.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.especieMoeda.CanGrow = false;
            this.especieMoeda.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.especieMoeda")});
            this.especieMoeda.Font = new System.Drawing.Font("Courier New", 9F);
            this.especieMoeda.LocationFloat = new DevExpress.Utils.PointFloat(186.3379F, 131.5194F);
            this.especieMoeda.Name = "especieMoeda";
            this.especieMoeda.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.especieMoeda.SizeF = new System.Drawing.SizeF(89.86238F, 14.99997F);
            this.especieMoeda.StylePriority.UseBorders = false;
            this.especieMoeda.StylePriority.UseFont = false;
            this.especieMoeda.StylePriority.UseTextAlignment = false;
            this.especieMoeda.Text = "especieMoeda";
            this.especieMoeda.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelEspecieMoeda
            // 
            this.labelEspecieMoeda.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelEspecieMoeda.CanGrow = false;
            this.labelEspecieMoeda.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelEspecieMoeda.LocationFloat = new DevExpress.Utils.PointFloat(186.3379F, 122.5194F);
            this.labelEspecieMoeda.Name = "labelEspecieMoeda";
            this.labelEspecieMoeda.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelEspecieMoeda.SizeF = new System.Drawing.SizeF(89.86238F, 9.000031F);
            this.labelEspecieMoeda.StylePriority.UseBorders = false;
            this.labelEspecieMoeda.StylePriority.UseFont = false;
            this.labelEspecieMoeda.Text = "Espécie moeda";
            // 
            // labelInstrucoes
            // 
            this.labelInstrucoes.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.labelInstrucoes.CanGrow = false;
            this.labelInstrucoes.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.instrucoes")});
            this.labelInstrucoes.Font = new System.Drawing.Font("Courier New", 8.25F);
            this.labelInstrucoes.LocationFloat = new DevExpress.Utils.PointFloat(0F, 155.5195F);
            this.labelInstrucoes.Multiline = true;
            this.labelInstrucoes.Name = "labelInstrucoes";
            this.labelInstrucoes.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelInstrucoes.SizeF = new System.Drawing.SizeF(532.6165F, 120.9996F);
            this.labelInstrucoes.StylePriority.UseBorders = false;
            this.labelInstrucoes.StylePriority.UseFont = false;
            // 
            // qtdeMoeda
            // 
            this.qtdeMoeda.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.qtdeMoeda.CanGrow = false;
            this.qtdeMoeda.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.qtdeMoeda")});
            this.qtdeMoeda.Font = new System.Drawing.Font("Courier New", 9F);
            this.qtdeMoeda.LocationFloat = new DevExpress.Utils.PointFloat(276.2001F, 131.5194F);
            this.qtdeMoeda.Name = "qtdeMoeda";
            this.qtdeMoeda.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.qtdeMoeda.SizeF = new System.Drawing.SizeF(138.6266F, 14.99991F);
            this.qtdeMoeda.StylePriority.UseBorders = false;
            this.qtdeMoeda.StylePriority.UseFont = false;
            this.qtdeMoeda.Text = "qtdeMoeda";
            // 
            // labelQtdeMoeda
            // 
            this.labelQtdeMoeda.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelQtdeMoeda.CanGrow = false;
            this.labelQtdeMoeda.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelQtdeMoeda.LocationFloat = new DevExpress.Utils.PointFloat(276.2001F, 122.5196F);
            this.labelQtdeMoeda.Name = "labelQtdeMoeda";
            this.labelQtdeMoeda.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelQtdeMoeda.SizeF = new System.Drawing.SizeF(138.6266F, 9F);
            this.labelQtdeMoeda.StylePriority.UseBorders = false;
            this.labelQtdeMoeda.StylePriority.UseFont = false;
            this.labelQtdeMoeda.Text = "Quantidade moeda";
            // 
            // valor
            // 
            this.valor.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.valor.CanGrow = false;
            this.valor.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.valor")});
            this.valor.Font = new System.Drawing.Font("Courier New", 9F);
            this.valor.LocationFloat = new DevExpress.Utils.PointFloat(414.8268F, 131.5194F);
            this.valor.Name = "valor";
            this.valor.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.valor.SizeF = new System.Drawing.SizeF(117.7898F, 15F);
            this.valor.StylePriority.UseBorders = false;
            this.valor.StylePriority.UseFont = false;
            this.valor.StylePriority.UseTextAlignment = false;
            this.valor.Text = "valor";
            this.valor.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // labelValor
            // 
            this.labelValor.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelValor.CanGrow = false;
            this.labelValor.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelValor.LocationFloat = new DevExpress.Utils.PointFloat(414.8268F, 122.5194F);
            this.labelValor.Name = "labelValor";
            this.labelValor.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelValor.SizeF = new System.Drawing.SizeF(117.7933F, 9F);
            this.labelValor.StylePriority.UseBorders = false;
            this.labelValor.StylePriority.UseFont = false;
            this.labelValor.Text = "(x) Valor";
            // 
            // dataProc
            // 
            this.dataProc.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.dataProc.CanGrow = false;
            this.dataProc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.dataProc")});
            this.dataProc.Font = new System.Drawing.Font("Courier New", 9F);
            this.dataProc.LocationFloat = new DevExpress.Utils.PointFloat(404.4066F, 107.5195F);
            this.dataProc.Name = "dataProc";
            this.dataProc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.dataProc.SizeF = new System.Drawing.SizeF(128.21F, 14.99988F);
            this.dataProc.StylePriority.UseBorders = false;
            this.dataProc.StylePriority.UseFont = false;
            this.dataProc.StylePriority.UseTextAlignment = false;
            this.dataProc.Text = "dataProc";
            this.dataProc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelDataProc
            // 
            this.labelDataProc.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelDataProc.CanGrow = false;
            this.labelDataProc.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelDataProc.LocationFloat = new DevExpress.Utils.PointFloat(404.4066F, 98.51958F);
            this.labelDataProc.Name = "labelDataProc";
            this.labelDataProc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelDataProc.SizeF = new System.Drawing.SizeF(128.21F, 9F);
            this.labelDataProc.StylePriority.UseBorders = false;
            this.labelDataProc.StylePriority.UseFont = false;
            this.labelDataProc.Text = "Data processamento";
            // 
            // aceite
            // 
            this.aceite.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.aceite.CanGrow = false;
            this.aceite.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.aceite")});
            this.aceite.Font = new System.Drawing.Font("Courier New", 9F);
            this.aceite.LocationFloat = new DevExpress.Utils.PointFloat(333.9966F, 107.5195F);
            this.aceite.Name = "aceite";
            this.aceite.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.aceite.SizeF = new System.Drawing.SizeF(70.40994F, 15.00003F);
            this.aceite.StylePriority.UseBorders = false;
            this.aceite.StylePriority.UseFont = false;
            this.aceite.StylePriority.UseTextAlignment = false;
            this.aceite.Text = "aceite";
            this.aceite.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelAceite
            // 
            this.labelAceite.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelAceite.CanGrow = false;
            this.labelAceite.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelAceite.LocationFloat = new DevExpress.Utils.PointFloat(333.9965F, 98.51958F);
            this.labelAceite.Name = "labelAceite";
            this.labelAceite.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelAceite.SizeF = new System.Drawing.SizeF(70.41F, 9F);
            this.labelAceite.StylePriority.UseBorders = false;
            this.labelAceite.StylePriority.UseFont = false;
            this.labelAceite.Text = "Aceite";
            // 
            // especieDoc
            // 
            this.especieDoc.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.especieDoc.CanGrow = false;
            this.especieDoc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.especieDoc")});
            this.especieDoc.Font = new System.Drawing.Font("Courier New", 9F);
            this.especieDoc.LocationFloat = new DevExpress.Utils.PointFloat(246F, 107.5195F);
            this.especieDoc.Name = "especieDoc";
            this.especieDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.especieDoc.SizeF = new System.Drawing.SizeF(87.99652F, 15F);
            this.especieDoc.StylePriority.UseBorders = false;
            this.especieDoc.StylePriority.UseFont = false;
            this.especieDoc.StylePriority.UseTextAlignment = false;
            this.especieDoc.Text = "especieDoc";
            this.especieDoc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelEspecieDoc
            // 
            this.labelEspecieDoc.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelEspecieDoc.CanGrow = false;
            this.labelEspecieDoc.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelEspecieDoc.LocationFloat = new DevExpress.Utils.PointFloat(245.9965F, 98.51958F);
            this.labelEspecieDoc.Name = "labelEspecieDoc";
            this.labelEspecieDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelEspecieDoc.SizeF = new System.Drawing.SizeF(88F, 9F);
            this.labelEspecieDoc.StylePriority.UseBorders = false;
            this.labelEspecieDoc.StylePriority.UseFont = false;
            this.labelEspecieDoc.Text = "Espécie documento";
            // 
            // numDoc
            // 
            this.numDoc.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.numDoc.CanGrow = false;
            this.numDoc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.numDoc")});
            this.numDoc.Font = new System.Drawing.Font("Courier New", 9F);
            this.numDoc.LocationFloat = new DevExpress.Utils.PointFloat(128.0001F, 107.5195F);
            this.numDoc.Name = "numDoc";
            this.numDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.numDoc.SizeF = new System.Drawing.SizeF(118F, 15F);
            this.numDoc.StylePriority.UseBorders = false;
            this.numDoc.StylePriority.UseFont = false;
            this.numDoc.StylePriority.UseTextAlignment = false;
            this.numDoc.Text = "numDoc";
            this.numDoc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelNumDocumento
            // 
            this.labelNumDocumento.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelNumDocumento.CanGrow = false;
            this.labelNumDocumento.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelNumDocumento.LocationFloat = new DevExpress.Utils.PointFloat(127.9965F, 98.51958F);
            this.labelNumDocumento.Name = "labelNumDocumento";
            this.labelNumDocumento.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelNumDocumento.SizeF = new System.Drawing.SizeF(118F, 9F);
            this.labelNumDocumento.StylePriority.UseBorders = false;
            this.labelNumDocumento.StylePriority.UseFont = false;
            this.labelNumDocumento.Text = "Nº do documento";
            // 
            // dataDoc
            // 
            this.dataDoc.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.dataDoc.CanGrow = false;
            this.dataDoc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.dataDoc")});
            this.dataDoc.Font = new System.Drawing.Font("Courier New", 9F);
            this.dataDoc.LocationFloat = new DevExpress.Utils.PointFloat(0F, 107.5195F);
            this.dataDoc.Name = "dataDoc";
            this.dataDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.dataDoc.SizeF = new System.Drawing.SizeF(128F, 15F);
            this.dataDoc.StylePriority.UseBorders = false;
            this.dataDoc.StylePriority.UseFont = false;
            this.dataDoc.StylePriority.UseTextAlignment = false;
            this.dataDoc.Text = "dataDoc";
            this.dataDoc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelDataDoc
            // 
            this.labelDataDoc.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right;
            this.labelDataDoc.CanGrow = false;
            this.labelDataDoc.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelDataDoc.LocationFloat = new DevExpress.Utils.PointFloat(0F, 98.51958F);
            this.labelDataDoc.Name = "labelDataDoc";
            this.labelDataDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelDataDoc.SizeF = new System.Drawing.SizeF(127.9965F, 8.999969F);
            this.labelDataDoc.StylePriority.UseBorders = false;
            this.labelDataDoc.StylePriority.UseFont = false;
            this.labelDataDoc.Text = "Data do documento";
            // 
            // labelCpfCnpjPagador
            // 
            this.labelCpfCnpjPagador.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelCpfCnpjPagador.CanGrow = false;
            this.labelCpfCnpjPagador.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelCpfCnpjPagador.LocationFloat = new DevExpress.Utils.PointFloat(435.1365F, 71.51972F);
            this.labelCpfCnpjPagador.Name = "labelCpfCnpjPagador";
            this.labelCpfCnpjPagador.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelCpfCnpjPagador.SizeF = new System.Drawing.SizeF(97.47998F, 8.999969F);
            this.labelCpfCnpjPagador.StylePriority.UseBorders = false;
            this.labelCpfCnpjPagador.StylePriority.UseFont = false;
            this.labelCpfCnpjPagador.Text = "CPF/CNPJ";
            // 
            // cpfCnpjPagador
            // 
            this.cpfCnpjPagador.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.cpfCnpjPagador.CanGrow = false;
            this.cpfCnpjPagador.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.cpfCnpjBeneficiario")});
            this.cpfCnpjPagador.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.cpfCnpjPagador.LocationFloat = new DevExpress.Utils.PointFloat(435.1365F, 80.51962F);
            this.cpfCnpjPagador.Name = "cpfCnpjPagador";
            this.cpfCnpjPagador.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.cpfCnpjPagador.SizeF = new System.Drawing.SizeF(97.47998F, 18F);
            this.cpfCnpjPagador.StylePriority.UseBorders = false;
            this.cpfCnpjPagador.StylePriority.UseFont = false;
            this.cpfCnpjPagador.StylePriority.UseTextAlignment = false;
            this.cpfCnpjPagador.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // beneficiario
            // 
            this.beneficiario.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.beneficiario.CanGrow = false;
            this.beneficiario.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.beneficiarioEndereco")});
            this.beneficiario.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.beneficiario.LocationFloat = new DevExpress.Utils.PointFloat(0F, 80.51962F);
            this.beneficiario.Multiline = true;
            this.beneficiario.Name = "beneficiario";
            this.beneficiario.Padding = new DevExpress.XtraPrinting.PaddingInfo(10, 2, 0, 0, 100F);
            this.beneficiario.SizeF = new System.Drawing.SizeF(435F, 18F);
            this.beneficiario.StylePriority.UseBorders = false;
            this.beneficiario.StylePriority.UseFont = false;
            this.beneficiario.StylePriority.UsePadding = false;
            // 
            // numBanco
            // 
            this.numBanco.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.numBanco.CanGrow = false;
            this.numBanco.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.numBancoDigito")});
            this.numBanco.Font = new System.Drawing.Font("Arial", 18F, System.Drawing.FontStyle.Bold);
            this.numBanco.LocationFloat = new DevExpress.Utils.PointFloat(128.0001F, 0F);
            this.numBanco.Name = "numBanco";
            this.numBanco.Padding = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.numBanco.SizeF = new System.Drawing.SizeF(70F, 28F);
            this.numBanco.StylePriority.UseBorders = false;
            this.numBanco.StylePriority.UseFont = false;
            this.numBanco.StylePriority.UsePadding = false;
            this.numBanco.StylePriority.UseTextAlignment = false;
            this.numBanco.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // logoBanco
            // 
            this.logoBanco.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.logoBanco.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Image", null, "Boleto.logoBanco")});
            this.logoBanco.LocationFloat = new DevExpress.Utils.PointFloat(0F, 0F);
            this.logoBanco.Name = "logoBanco";
            this.logoBanco.SizeF = new System.Drawing.SizeF(128F, 28F);
            this.logoBanco.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage;
            this.logoBanco.StylePriority.UseBorders = false;
            // 
            // labelBeneficiario
            // 
            this.labelBeneficiario.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right;
            this.labelBeneficiario.CanGrow = false;
            this.labelBeneficiario.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelBeneficiario.LocationFloat = new DevExpress.Utils.PointFloat(0F, 71.5196F);
            this.labelBeneficiario.Name = "labelBeneficiario";
            this.labelBeneficiario.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelBeneficiario.SizeF = new System.Drawing.SizeF(435.0035F, 9F);
            this.labelBeneficiario.StylePriority.UseBorders = false;
            this.labelBeneficiario.StylePriority.UseFont = false;
            this.labelBeneficiario.Text = "Beneficiario";
            // 
            // localPagamento
            // 
            this.localPagamento.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.localPagamento.CanGrow = false;
            this.localPagamento.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.localPagamento")});
            this.localPagamento.Font = new System.Drawing.Font("Courier New", 6F);
            this.localPagamento.LocationFloat = new DevExpress.Utils.PointFloat(0F, 37.51958F);
            this.localPagamento.Multiline = true;
            this.localPagamento.Name = "localPagamento";
            this.localPagamento.Padding = new DevExpress.XtraPrinting.PaddingInfo(4, 0, 0, 0, 100F);
            this.localPagamento.SizeF = new System.Drawing.SizeF(532.62F, 34F);
            this.localPagamento.StylePriority.UseBorders = false;
            this.localPagamento.StylePriority.UseFont = false;
            this.localPagamento.StylePriority.UsePadding = false;
            this.localPagamento.Text = "localPagamento";
            // 
            // labelLocalPagamento
            // 
            this.labelLocalPagamento.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Top | DevExpress.XtraPrinting.BorderSide.Right;
            this.labelLocalPagamento.CanGrow = false;
            this.labelLocalPagamento.Font = new System.Drawing.Font("Courier New", 5.25F);
            this.labelLocalPagamento.LocationFloat = new DevExpress.Utils.PointFloat(6.357829E-05F, 28.00007F);
            this.labelLocalPagamento.Name = "labelLocalPagamento";
            this.labelLocalPagamento.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelLocalPagamento.SizeF = new System.Drawing.SizeF(532.6235F, 9.519592F);
            this.labelLocalPagamento.StylePriority.UseBorders = false;
            this.labelLocalPagamento.StylePriority.UseFont = false;
            this.labelLocalPagamento.Text = "Local de Pagamento";
            // 
            // linhaDigitavel
            // 
            this.linhaDigitavel.CanGrow = false;
            this.linhaDigitavel.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.linhaDigitavel")});
            this.linhaDigitavel.Font = new System.Drawing.Font("Times New Roman", 14.25F);
            this.linhaDigitavel.LocationFloat = new DevExpress.Utils.PointFloat(198F, 0F);
            this.linhaDigitavel.Name = "linhaDigitavel";
            this.linhaDigitavel.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.linhaDigitavel.SizeF = new System.Drawing.SizeF(532F, 28F);
            this.linhaDigitavel.StylePriority.UseFont = false;
            this.linhaDigitavel.StylePriority.UseTextAlignment = false;
            this.linhaDigitavel.Text = "linhaDigitavel";
            this.linhaDigitavel.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // pNumBanco
            // 
            this.pNumBanco.Description = "Numero do Banco";
            this.pNumBanco.Name = "pNumBanco";
            this.pNumBanco.Type = typeof(int);
            this.pNumBanco.ValueInfo = "0";
            // 
            // pSeuNumero
            // 
            this.pSeuNumero.Description = "Seu Numero";
            this.pSeuNumero.Name = "pSeuNumero";
            this.pSeuNumero.Type = typeof(int);
            this.pSeuNumero.ValueInfo = "0";
            this.pSeuNumero.Visible = false;
            // 
            // BoletoSubReport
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
            this.Margins = new System.Drawing.Printing.Margins(52, 44, 0, 0);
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
            ((System.ComponentModel.ISupportInitialize)(this.UAUDataSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTable1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }

        #endregion
        private DevExpress.XtraReports.UI.DetailReportBand DetailReport;
        private DevExpress.XtraReports.UI.DetailBand Detail;
        private DevExpress.XtraReports.UI.XRLabel localPagamento;
        private DevExpress.XtraReports.UI.XRLabel labelLocalPagamento;
        private DevExpress.XtraReports.UI.XRLabel labelBeneficiario;
        private DevExpress.XtraReports.UI.XRPictureBox logoBanco;
        private DevExpress.XtraReports.UI.XRLabel linhaDigitavel;
        private DevExpress.XtraReports.UI.XRLabel numBanco;
        private DevExpress.XtraReports.UI.XRLabel beneficiario;
        private DevExpress.XtraReports.UI.XRLabel labelCpfCnpjPagador;
        private DevExpress.XtraReports.UI.XRLabel cpfCnpjPagador;
        private DevExpress.XtraReports.UI.XRLabel labelDataDoc;
        private DevExpress.XtraReports.UI.XRLabel dataDoc;
        private DevExpress.XtraReports.UI.XRLabel labelNumDocumento;
        private DevExpress.XtraReports.UI.XRLabel numDoc;
        private DevExpress.XtraReports.UI.XRLabel labelEspecieDoc;
        private DevExpress.XtraReports.UI.XRLabel especieDoc;
        private DevExpress.XtraReports.UI.XRLabel aceite;
        private DevExpress.XtraReports.UI.XRLabel labelAceite;
        private DevExpress.XtraReports.UI.XRLabel dataProc;
        private DevExpress.XtraReports.UI.XRLabel labelDataProc;
        private DevExpress.XtraReports.UI.XRLabel labelValor;
        private DevExpress.XtraReports.UI.XRLabel valor;
        private DevExpress.XtraReports.UI.XRLabel qtdeMoeda;
        private DevExpress.XtraReports.UI.XRLabel labelQtdeMoeda;
        private DevExpress.XtraReports.UI.XRLabel labelInstrucoes;
        private DevExpress.XtraReports.UI.XRLabel especieMoeda;
        private DevExpress.XtraReports.UI.XRLabel labelEspecieMoeda;
        private DevExpress.XtraReports.UI.XRLabel carteira;
        private DevExpress.XtraReports.UI.XRLabel labelUsoBanco;
        private DevExpress.XtraReports.UI.XRLabel labelCarteira;
        private DevExpress.XtraReports.UI.XRLabel usoBanco;
        private DevExpress.XtraReports.UI.XRLabel vencimento;
        private DevExpress.XtraReports.UI.XRLabel labelVencimento;
        private DevExpress.XtraReports.UI.XRLabel labelAgenciaCod;
        private DevExpress.XtraReports.UI.XRLabel agenciaCod;
        private DevExpress.XtraReports.UI.XRLabel nossoNumero;
        private DevExpress.XtraReports.UI.XRLabel labelNossoNumero;
        private DevExpress.XtraReports.UI.XRLabel valorDoc;
        private DevExpress.XtraReports.UI.XRLabel labelValorDoc;
        private DevExpress.XtraReports.UI.XRLabel desconto;
        private DevExpress.XtraReports.UI.XRLabel labelDesconto;
        private DevExpress.XtraReports.UI.XRLabel outrosAcresc;
        private DevExpress.XtraReports.UI.XRLabel labelOutrosAcresc;
        private DevExpress.XtraReports.UI.XRLabel moraMultaJuros;
        private DevExpress.XtraReports.UI.XRLabel labelMoraMultaJuros;
        private DevExpress.XtraReports.UI.XRLabel outrasDedAbat;
        private DevExpress.XtraReports.UI.XRLabel labelOutrasDedAbat;
        private DevExpress.XtraReports.UI.XRLabel labelValorCobrado;
        private DevExpress.XtraReports.UI.XRLabel valorCobrado;
        private DevExpress.XtraReports.UI.XRLabel cnpjCpfPag;
        private DevExpress.XtraReports.UI.XRLabel labelCnpjCpfPag;
        private DevExpress.XtraReports.UI.XRLabel labelPagador;
        private DevExpress.XtraReports.UI.XRLabel pagador;
        private DevExpress.XtraReports.UI.XRLabel labelCodBaixa;
        private DevExpress.XtraReports.UI.XRLabel cnpjCpfAval;
        private DevExpress.XtraReports.UI.XRLabel labelCnpjCpfAval;
        private DevExpress.XtraReports.UI.XRLabel sacadorAval;
        private DevExpress.XtraReports.UI.XRLabel labelSacadorAval;
        private DevExpress.XtraReports.UI.XRLabel codBaixa;
        private DevExpress.XtraReports.UI.XRBarCode barCode;
        private DevExpress.XtraReports.Parameters.Parameter pNumBanco;
        private DevExpress.XtraReports.Parameters.Parameter pSeuNumero;
        private DevExpress.XtraReports.UI.GroupHeaderBand GroupHeader1;
        private DevExpress.XtraReports.UI.XRLabel labelAutenticacao;
        private DevExpress.XtraReports.UI.XRLabel xrLabel2;
        private DevExpress.XtraReports.UI.XRLabel labelTitleInstrucoes;
        private DevExpress.XtraReports.UI.XRPictureBox imagemQrCode;
    }
}
