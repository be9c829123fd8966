namespace Talledex.UAU.Reports.Vendas.Cobranca.Carne
{
    partial class CarneVerticalReport
    {
        #region Designer generated code

        /// <summary>
        /// Method required for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            DevExpress.XtraPrinting.BarCode.Interleaved2of5Generator interleaved2of5Generator1 = new DevExpress.XtraPrinting.BarCode.Interleaved2of5Generator();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(CarneVerticalReport));
            this.DetailReport = new DevExpress.XtraReports.UI.DetailReportBand();
            this.Detail = new DevExpress.XtraReports.UI.DetailBand();
            this.imagemQrCode = new DevExpress.XtraReports.UI.XRPictureBox();
            this.barCode = new DevExpress.XtraReports.UI.XRBarCode();
            this.cpfCnpjBeneficiario = new DevExpress.XtraReports.UI.XRLabel();
            this.labelCpfCnpjBeneficiario = new DevExpress.XtraReports.UI.XRLabel();
            this.labelCnpjBeneficiarioFinal = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel17 = new DevExpress.XtraReports.UI.XRLabel();
            this.labelTitleInstrucoes = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel15 = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel14 = new DevExpress.XtraReports.UI.XRLabel();
            this.labelAgencia = new DevExpress.XtraReports.UI.XRLabel();
            this.labelSacadorAval = new DevExpress.XtraReports.UI.XRLabel();
            this.labelInstrucoes = new DevExpress.XtraReports.UI.XRLabel();
            this.labelUsoBanco = new DevExpress.XtraReports.UI.XRLabel();
            this.usoBanco = new DevExpress.XtraReports.UI.XRLabel();
            this.labelCarteira = new DevExpress.XtraReports.UI.XRLabel();
            this.labelEspecieMoeda = new DevExpress.XtraReports.UI.XRLabel();
            this.labelQtdeMoeda = new DevExpress.XtraReports.UI.XRLabel();
            this.labelValor = new DevExpress.XtraReports.UI.XRLabel();
            this.valor = new DevExpress.XtraReports.UI.XRLabel();
            this.qtdeMoeda = new DevExpress.XtraReports.UI.XRLabel();
            this.especieMoeda = new DevExpress.XtraReports.UI.XRLabel();
            this.carteira = new DevExpress.XtraReports.UI.XRLabel();
            this.labelDataDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.dataDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.labelNumDocumento = new DevExpress.XtraReports.UI.XRLabel();
            this.numDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.labelEspecieDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.especieDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.labelAceite = new DevExpress.XtraReports.UI.XRLabel();
            this.aceite = new DevExpress.XtraReports.UI.XRLabel();
            this.labelDataProc = new DevExpress.XtraReports.UI.XRLabel();
            this.dataProc = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel1 = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel2 = new DevExpress.XtraReports.UI.XRLabel();
            this.labelAgenciaCod = new DevExpress.XtraReports.UI.XRLabel();
            this.agenciaCod = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel3 = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel4 = new DevExpress.XtraReports.UI.XRLabel();
            this.labelValorDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.valorDoc = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel5 = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel6 = new DevExpress.XtraReports.UI.XRLabel();
            this.labelOutrasDedAbat = new DevExpress.XtraReports.UI.XRLabel();
            this.outrasDedAbat = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel7 = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel8 = new DevExpress.XtraReports.UI.XRLabel();
            this.labelOutrosAcresc = new DevExpress.XtraReports.UI.XRLabel();
            this.outrosAcresc = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel9 = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel10 = new DevExpress.XtraReports.UI.XRLabel();
            this.cnpjCpfPag = new DevExpress.XtraReports.UI.XRLabel();
            this.labelCnpjCpfPag = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel11 = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel12 = new DevExpress.XtraReports.UI.XRLabel();
            this.sacadorAval = new DevExpress.XtraReports.UI.XRLabel();
            this.labelCnpjCpfAval = new DevExpress.XtraReports.UI.XRLabel();
            this.cnpjCpfAval = new DevExpress.XtraReports.UI.XRLabel();
            this.labelCodBaixa = new DevExpress.XtraReports.UI.XRLabel();
            this.codBaixa = new DevExpress.XtraReports.UI.XRLabel();
            this.xrLabel13 = new DevExpress.XtraReports.UI.XRLabel();
            this.agenciaBeneficiario = new DevExpress.XtraReports.UI.XRLabel();
            this.beneficiarioSub = new DevExpress.XtraReports.UI.XRLabel();
            this.labelBeneficiarioSub = new DevExpress.XtraReports.UI.XRLabel();
            this.linhaDigitavel = new DevExpress.XtraReports.UI.XRLabel();
            this.imageBanco = new DevExpress.XtraReports.UI.XRPictureBox();
            this.numBancoSub = new DevExpress.XtraReports.UI.XRLabel();
            this.labelLocalPagamento = new DevExpress.XtraReports.UI.XRLabel();
            this.localPagamento = new DevExpress.XtraReports.UI.XRLabel();
            this.imagemTesoura = new DevExpress.XtraReports.UI.XRPictureBox();
            this.beneficiarioFinal = new DevExpress.XtraReports.UI.XRLabel();
            this.labelBeneficiarioFinal = new DevExpress.XtraReports.UI.XRLabel();
            this.labelPagador = new DevExpress.XtraReports.UI.XRLabel();
            this.pagador = new DevExpress.XtraReports.UI.XRLabel();
            this.numeroDocumento = new DevExpress.XtraReports.UI.XRLabel();
            this.labelNumeroDocumento = new DevExpress.XtraReports.UI.XRLabel();
            this.beneficiario = new DevExpress.XtraReports.UI.XRLabel();
            this.labelBeneficiario = new DevExpress.XtraReports.UI.XRLabel();
            this.nossoNumero = new DevExpress.XtraReports.UI.XRLabel();
            this.labelNossoNumero = new DevExpress.XtraReports.UI.XRLabel();
            this.valorCobrado = new DevExpress.XtraReports.UI.XRLabel();
            this.labelValorCobrado = new DevExpress.XtraReports.UI.XRLabel();
            this.outrosAcrescimos = new DevExpress.XtraReports.UI.XRLabel();
            this.labelOutrosAcrescimos = new DevExpress.XtraReports.UI.XRLabel();
            this.moraMultaJuros = new DevExpress.XtraReports.UI.XRLabel();
            this.labelMoraMultaJuros = new DevExpress.XtraReports.UI.XRLabel();
            this.outras = new DevExpress.XtraReports.UI.XRLabel();
            this.labelOutras = new DevExpress.XtraReports.UI.XRLabel();
            this.desconto = new DevExpress.XtraReports.UI.XRLabel();
            this.labelDesconto = new DevExpress.XtraReports.UI.XRLabel();
            this.valorDocumento = new DevExpress.XtraReports.UI.XRLabel();
            this.labelValorDocumento = new DevExpress.XtraReports.UI.XRLabel();
            this.quantidadeMoeda = new DevExpress.XtraReports.UI.XRLabel();
            this.labelEspecie = new DevExpress.XtraReports.UI.XRLabel();
            this.labelQtMoeda = new DevExpress.XtraReports.UI.XRLabel();
            this.especie = new DevExpress.XtraReports.UI.XRLabel();
            this.logoBoleto = new DevExpress.XtraReports.UI.XRPictureBox();
            this.vencimento = new DevExpress.XtraReports.UI.XRLabel();
            this.labelVencimento = new DevExpress.XtraReports.UI.XRLabel();
            this.parcela = new DevExpress.XtraReports.UI.XRLabel();
            this.labelParcela = new DevExpress.XtraReports.UI.XRLabel();
            this.labelRecibo = new DevExpress.XtraReports.UI.XRLabel();
            this.labelNumBanco = new DevExpress.XtraReports.UI.XRLabel();
            this.numBanco = new DevExpress.XtraReports.UI.XRLabel();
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
            this.DetailReport.PageBreak = DevExpress.XtraReports.UI.PageBreak.AfterBand;
            // 
            // Detail
            // 
            this.Detail.Controls.AddRange(new DevExpress.XtraReports.UI.XRControl[] {
            this.imagemQrCode,
            this.barCode,
            this.cpfCnpjBeneficiario,
            this.labelCpfCnpjBeneficiario,
            this.labelCnpjBeneficiarioFinal,
            this.xrLabel17,
            this.labelTitleInstrucoes,
            this.xrLabel15,
            this.xrLabel14,
            this.labelAgencia,
            this.labelSacadorAval,
            this.labelInstrucoes,
            this.labelUsoBanco,
            this.usoBanco,
            this.labelCarteira,
            this.labelEspecieMoeda,
            this.labelQtdeMoeda,
            this.labelValor,
            this.valor,
            this.qtdeMoeda,
            this.especieMoeda,
            this.carteira,
            this.labelDataDoc,
            this.dataDoc,
            this.labelNumDocumento,
            this.numDoc,
            this.labelEspecieDoc,
            this.especieDoc,
            this.labelAceite,
            this.aceite,
            this.labelDataProc,
            this.dataProc,
            this.xrLabel1,
            this.xrLabel2,
            this.labelAgenciaCod,
            this.agenciaCod,
            this.xrLabel3,
            this.xrLabel4,
            this.labelValorDoc,
            this.valorDoc,
            this.xrLabel5,
            this.xrLabel6,
            this.labelOutrasDedAbat,
            this.outrasDedAbat,
            this.xrLabel7,
            this.xrLabel8,
            this.labelOutrosAcresc,
            this.outrosAcresc,
            this.xrLabel9,
            this.xrLabel10,
            this.cnpjCpfPag,
            this.labelCnpjCpfPag,
            this.xrLabel11,
            this.xrLabel12,
            this.sacadorAval,
            this.labelCnpjCpfAval,
            this.cnpjCpfAval,
            this.labelCodBaixa,
            this.codBaixa,
            this.xrLabel13,
            this.agenciaBeneficiario,
            this.beneficiarioSub,
            this.labelBeneficiarioSub,
            this.linhaDigitavel,
            this.imageBanco,
            this.numBancoSub,
            this.labelLocalPagamento,
            this.localPagamento,
            this.imagemTesoura,
            this.beneficiarioFinal,
            this.labelBeneficiarioFinal,
            this.labelPagador,
            this.pagador,
            this.numeroDocumento,
            this.labelNumeroDocumento,
            this.beneficiario,
            this.labelBeneficiario,
            this.nossoNumero,
            this.labelNossoNumero,
            this.valorCobrado,
            this.labelValorCobrado,
            this.outrosAcrescimos,
            this.labelOutrosAcrescimos,
            this.moraMultaJuros,
            this.labelMoraMultaJuros,
            this.outras,
            this.labelOutras,
            this.desconto,
            this.labelDesconto,
            this.valorDocumento,
            this.labelValorDocumento,
            this.quantidadeMoeda,
            this.labelEspecie,
            this.labelQtMoeda,
            this.especie,
            this.logoBoleto,
            this.vencimento,
            this.labelVencimento,
            this.parcela,
            this.labelParcela,
            this.labelRecibo,
            this.labelNumBanco,
            this.numBanco});
            this.Detail.HeightF = 389.6666F;
            this.Detail.MultiColumn.Mode = DevExpress.XtraReports.UI.MultiColumnMode.UseColumnWidth;
            this.Detail.Name = "Detail";
            // 
            // imagemQrCode
            // 
            this.imagemQrCode.Borders = DevExpress.XtraPrinting.BorderSide.Bottom;
            this.imagemQrCode.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Image", null, "Boleto.qrCode_Obra")});
            this.imagemQrCode.ImageAlignment = DevExpress.XtraPrinting.ImageAlignment.MiddleCenter;
            this.imagemQrCode.LocationFloat = new DevExpress.Utils.PointFloat(511.46F, 157.43F);
            this.imagemQrCode.Name = "imagemQrCode";
            this.imagemQrCode.SizeF = new System.Drawing.SizeF(101.2384F, 100.5386F);
            this.imagemQrCode.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage;
            this.imagemQrCode.StylePriority.UseBorders = false;
            // 
            // barCode
            // 
            this.barCode.Alignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.barCode.AutoModule = true;
            this.barCode.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.codigoBarras")});
            this.barCode.LocationFloat = new DevExpress.Utils.PointFloat(177.96F, 320F);
            this.barCode.Module = 1F;
            this.barCode.Name = "barCode";
            this.barCode.Padding = new DevExpress.XtraPrinting.PaddingInfo(10, 10, 0, 0, 100F);
            this.barCode.ShowText = false;
            this.barCode.SizeF = new System.Drawing.SizeF(449.09F, 42F);
            this.barCode.StylePriority.UseFont = false;
            interleaved2of5Generator1.CalcCheckSum = false;
            interleaved2of5Generator1.WideNarrowRatio = 2F;
            this.barCode.Symbology = interleaved2of5Generator1;
            this.barCode.Text = "42593916400000011000010000021640001002000270";
            // 
            // cpfCnpjBeneficiario
            // 
            this.cpfCnpjBeneficiario.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.cpfCnpjBeneficiario.CanGrow = false;
            this.cpfCnpjBeneficiario.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.cpfCnpjBeneficiario")});
            this.cpfCnpjBeneficiario.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cpfCnpjBeneficiario.LocationFloat = new DevExpress.Utils.PointFloat(515.2197F, 77.81551F);
            this.cpfCnpjBeneficiario.Name = "cpfCnpjBeneficiario";
            this.cpfCnpjBeneficiario.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.cpfCnpjBeneficiario.SizeF = new System.Drawing.SizeF(97.47998F, 22.612F);
            this.cpfCnpjBeneficiario.StylePriority.UseBorders = false;
            this.cpfCnpjBeneficiario.StylePriority.UseFont = false;
            this.cpfCnpjBeneficiario.StylePriority.UseTextAlignment = false;
            this.cpfCnpjBeneficiario.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelCpfCnpjBeneficiario
            // 
            this.labelCpfCnpjBeneficiario.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelCpfCnpjBeneficiario.CanGrow = false;
            this.labelCpfCnpjBeneficiario.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelCpfCnpjBeneficiario.LocationFloat = new DevExpress.Utils.PointFloat(515.2197F, 68.90776F);
            this.labelCpfCnpjBeneficiario.Name = "labelCpfCnpjBeneficiario";
            this.labelCpfCnpjBeneficiario.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelCpfCnpjBeneficiario.SizeF = new System.Drawing.SizeF(97.47998F, 8.907806F);
            this.labelCpfCnpjBeneficiario.StylePriority.UseBorders = false;
            this.labelCpfCnpjBeneficiario.StylePriority.UseFont = false;
            this.labelCpfCnpjBeneficiario.Text = "CPF/CNPJ";
            // 
            // labelCnpjBeneficiarioFinal
            // 
            this.labelCnpjBeneficiarioFinal.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.labelCnpjBeneficiarioFinal.CanGrow = false;
            this.labelCnpjBeneficiarioFinal.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelCnpjBeneficiarioFinal.LocationFloat = new DevExpress.Utils.PointFloat(0F, 340.2811F);
            this.labelCnpjBeneficiarioFinal.Multiline = true;
            this.labelCnpjBeneficiarioFinal.Name = "labelCnpjBeneficiarioFinal";
            this.labelCnpjBeneficiarioFinal.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelCnpjBeneficiarioFinal.SizeF = new System.Drawing.SizeF(45F, 11F);
            this.labelCnpjBeneficiarioFinal.StylePriority.UseBorders = false;
            this.labelCnpjBeneficiarioFinal.StylePriority.UseFont = false;
            this.labelCnpjBeneficiarioFinal.Text = "cnpj/cpf:";
            this.labelCnpjBeneficiarioFinal.WordWrap = false;
            // 
            // xrLabel17
            // 
            this.xrLabel17.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.xrLabel17.CanGrow = false;
            this.xrLabel17.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel17.LocationFloat = new DevExpress.Utils.PointFloat(556.2362F, 267.9661F);
            this.xrLabel17.Name = "xrLabel17";
            this.xrLabel17.Padding = new DevExpress.XtraPrinting.PaddingInfo(15, 2, 0, 0, 100F);
            this.xrLabel17.SizeF = new System.Drawing.SizeF(213.7576F, 39.99997F);
            this.xrLabel17.StylePriority.UseBorders = false;
            this.xrLabel17.StylePriority.UseFont = false;
            this.xrLabel17.StylePriority.UsePadding = false;
            // 
            // labelTitleInstrucoes
            // 
            this.labelTitleInstrucoes.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelTitleInstrucoes.CanGrow = false;
            this.labelTitleInstrucoes.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelTitleInstrucoes.LocationFloat = new DevExpress.Utils.PointFloat(177.9599F, 148.4272F);
            this.labelTitleInstrucoes.Name = "labelTitleInstrucoes";
            this.labelTitleInstrucoes.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelTitleInstrucoes.SizeF = new System.Drawing.SizeF(434.7397F, 9.000092F);
            this.labelTitleInstrucoes.StylePriority.UseBorders = false;
            this.labelTitleInstrucoes.StylePriority.UseFont = false;
            this.labelTitleInstrucoes.Text = "Instruções (Texto de responsabilidade do beneficiário)";
            // 
            // xrLabel15
            // 
            this.xrLabel15.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrLabel15.CanGrow = false;
            this.xrLabel15.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.cnpjCpfPag")});
            this.xrLabel15.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel15.LocationFloat = new DevExpress.Utils.PointFloat(0F, 310.7812F);
            this.xrLabel15.Name = "xrLabel15";
            this.xrLabel15.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel15.SizeF = new System.Drawing.SizeF(158.529F, 9.592407F);
            this.xrLabel15.StylePriority.UseBorders = false;
            this.xrLabel15.StylePriority.UseFont = false;
            // 
            // xrLabel14
            // 
            this.xrLabel14.Borders = DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrLabel14.CanGrow = false;
            this.xrLabel14.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.cnpjCpfAval")});
            this.xrLabel14.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel14.LocationFloat = new DevExpress.Utils.PointFloat(45F, 340.2811F);
            this.xrLabel14.Name = "xrLabel14";
            this.xrLabel14.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel14.SizeF = new System.Drawing.SizeF(113.529F, 11F);
            this.xrLabel14.StylePriority.UseBorders = false;
            this.xrLabel14.StylePriority.UseFont = false;
            // 
            // labelAgencia
            // 
            this.labelAgencia.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelAgencia.CanGrow = false;
            this.labelAgencia.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelAgencia.LocationFloat = new DevExpress.Utils.PointFloat(0.01262294F, 55.90775F);
            this.labelAgencia.Name = "labelAgencia";
            this.labelAgencia.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelAgencia.SizeF = new System.Drawing.SizeF(158.529F, 8.907722F);
            this.labelAgencia.StylePriority.UseBorders = false;
            this.labelAgencia.StylePriority.UseFont = false;
            this.labelAgencia.Text = "Agência/Código do Beneficiário";
            // 
            // labelSacadorAval
            // 
            this.labelSacadorAval.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.labelSacadorAval.CanGrow = false;
            this.labelSacadorAval.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelSacadorAval.LocationFloat = new DevExpress.Utils.PointFloat(177.9641F, 307.966F);
            this.labelSacadorAval.Name = "labelSacadorAval";
            this.labelSacadorAval.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelSacadorAval.SizeF = new System.Drawing.SizeF(96.47535F, 10F);
            this.labelSacadorAval.StylePriority.UseBorders = false;
            this.labelSacadorAval.StylePriority.UseFont = false;
            this.labelSacadorAval.Text = "Beneficiário Final:";
            // 
            // labelInstrucoes
            // 
            this.labelInstrucoes.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.labelInstrucoes.CanGrow = false;
            this.labelInstrucoes.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.instrucoes")});
            this.labelInstrucoes.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelInstrucoes.LocationFloat = new DevExpress.Utils.PointFloat(177.9598F, 157.4273F);
            this.labelInstrucoes.Multiline = true;
            this.labelInstrucoes.Name = "labelInstrucoes";
            this.labelInstrucoes.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelInstrucoes.SizeF = new System.Drawing.SizeF(333.5002F, 100.5386F);
            this.labelInstrucoes.StylePriority.UseBorders = false;
            this.labelInstrucoes.StylePriority.UseFont = false;
            // 
            // labelUsoBanco
            // 
            this.labelUsoBanco.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right;
            this.labelUsoBanco.CanGrow = false;
            this.labelUsoBanco.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelUsoBanco.LocationFloat = new DevExpress.Utils.PointFloat(177.964F, 124.4275F);
            this.labelUsoBanco.Name = "labelUsoBanco";
            this.labelUsoBanco.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelUsoBanco.SizeF = new System.Drawing.SizeF(80.73318F, 9.000076F);
            this.labelUsoBanco.StylePriority.UseBorders = false;
            this.labelUsoBanco.StylePriority.UseFont = false;
            this.labelUsoBanco.Text = "Uso do banco";
            // 
            // usoBanco
            // 
            this.usoBanco.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.usoBanco.CanGrow = false;
            this.usoBanco.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.usoBanco")});
            this.usoBanco.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.usoBanco.LocationFloat = new DevExpress.Utils.PointFloat(177.964F, 133.4275F);
            this.usoBanco.Name = "usoBanco";
            this.usoBanco.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.usoBanco.SizeF = new System.Drawing.SizeF(80.73318F, 14.99986F);
            this.usoBanco.StylePriority.UseBorders = false;
            this.usoBanco.StylePriority.UseFont = false;
            this.usoBanco.StylePriority.UseTextAlignment = false;
            this.usoBanco.Text = "usoBanco";
            this.usoBanco.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelCarteira
            // 
            this.labelCarteira.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelCarteira.CanGrow = false;
            this.labelCarteira.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelCarteira.LocationFloat = new DevExpress.Utils.PointFloat(258.6972F, 124.4273F);
            this.labelCarteira.Name = "labelCarteira";
            this.labelCarteira.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelCarteira.SizeF = new System.Drawing.SizeF(72.96902F, 9.000031F);
            this.labelCarteira.StylePriority.UseBorders = false;
            this.labelCarteira.StylePriority.UseFont = false;
            this.labelCarteira.Text = "Carteira";
            // 
            // labelEspecieMoeda
            // 
            this.labelEspecieMoeda.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelEspecieMoeda.CanGrow = false;
            this.labelEspecieMoeda.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelEspecieMoeda.LocationFloat = new DevExpress.Utils.PointFloat(331.6662F, 124.4275F);
            this.labelEspecieMoeda.Name = "labelEspecieMoeda";
            this.labelEspecieMoeda.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelEspecieMoeda.SizeF = new System.Drawing.SizeF(82.45682F, 8.999496F);
            this.labelEspecieMoeda.StylePriority.UseBorders = false;
            this.labelEspecieMoeda.StylePriority.UseFont = false;
            this.labelEspecieMoeda.Text = "Espécie moeda";
            // 
            // labelQtdeMoeda
            // 
            this.labelQtdeMoeda.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelQtdeMoeda.CanGrow = false;
            this.labelQtdeMoeda.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelQtdeMoeda.LocationFloat = new DevExpress.Utils.PointFloat(414.123F, 124.4274F);
            this.labelQtdeMoeda.Name = "labelQtdeMoeda";
            this.labelQtdeMoeda.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelQtdeMoeda.SizeF = new System.Drawing.SizeF(97.33835F, 9.000015F);
            this.labelQtdeMoeda.StylePriority.UseBorders = false;
            this.labelQtdeMoeda.StylePriority.UseFont = false;
            this.labelQtdeMoeda.Text = "Quantidade moeda";
            // 
            // labelValor
            // 
            this.labelValor.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelValor.CanGrow = false;
            this.labelValor.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelValor.LocationFloat = new DevExpress.Utils.PointFloat(511.4613F, 124.4273F);
            this.labelValor.Name = "labelValor";
            this.labelValor.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelValor.SizeF = new System.Drawing.SizeF(101.2419F, 9F);
            this.labelValor.StylePriority.UseBorders = false;
            this.labelValor.StylePriority.UseFont = false;
            this.labelValor.Text = "(x) Valor";
            // 
            // valor
            // 
            this.valor.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.valor.CanGrow = false;
            this.valor.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.valor")});
            this.valor.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.valor.LocationFloat = new DevExpress.Utils.PointFloat(511.4613F, 133.4273F);
            this.valor.Name = "valor";
            this.valor.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.valor.SizeF = new System.Drawing.SizeF(101.2384F, 14.99998F);
            this.valor.StylePriority.UseBorders = false;
            this.valor.StylePriority.UseFont = false;
            this.valor.StylePriority.UseTextAlignment = false;
            this.valor.Text = "valor";
            this.valor.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // qtdeMoeda
            // 
            this.qtdeMoeda.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.qtdeMoeda.CanGrow = false;
            this.qtdeMoeda.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.qtdeMoeda")});
            this.qtdeMoeda.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.qtdeMoeda.LocationFloat = new DevExpress.Utils.PointFloat(414.123F, 133.4271F);
            this.qtdeMoeda.Name = "qtdeMoeda";
            this.qtdeMoeda.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.qtdeMoeda.SizeF = new System.Drawing.SizeF(97.33835F, 14.99992F);
            this.qtdeMoeda.StylePriority.UseBorders = false;
            this.qtdeMoeda.StylePriority.UseFont = false;
            this.qtdeMoeda.Text = "qtdeMoeda";
            // 
            // especieMoeda
            // 
            this.especieMoeda.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.especieMoeda.CanGrow = false;
            this.especieMoeda.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.especieMoeda")});
            this.especieMoeda.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.especieMoeda.LocationFloat = new DevExpress.Utils.PointFloat(331.6662F, 133.4271F);
            this.especieMoeda.Name = "especieMoeda";
            this.especieMoeda.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.especieMoeda.SizeF = new System.Drawing.SizeF(82.45682F, 14.99998F);
            this.especieMoeda.StylePriority.UseBorders = false;
            this.especieMoeda.StylePriority.UseFont = false;
            this.especieMoeda.StylePriority.UseTextAlignment = false;
            this.especieMoeda.Text = "especieMoeda";
            this.especieMoeda.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // carteira
            // 
            this.carteira.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.carteira.CanGrow = false;
            this.carteira.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.carteira")});
            this.carteira.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.carteira.LocationFloat = new DevExpress.Utils.PointFloat(258.6972F, 133.4271F);
            this.carteira.Name = "carteira";
            this.carteira.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.carteira.SizeF = new System.Drawing.SizeF(72.96902F, 14.99988F);
            this.carteira.StylePriority.UseBorders = false;
            this.carteira.StylePriority.UseFont = false;
            this.carteira.StylePriority.UseTextAlignment = false;
            this.carteira.Text = "carteira";
            this.carteira.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelDataDoc
            // 
            this.labelDataDoc.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right;
            this.labelDataDoc.CanGrow = false;
            this.labelDataDoc.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelDataDoc.LocationFloat = new DevExpress.Utils.PointFloat(177.9598F, 100.4275F);
            this.labelDataDoc.Name = "labelDataDoc";
            this.labelDataDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelDataDoc.SizeF = new System.Drawing.SizeF(92.28091F, 8.999962F);
            this.labelDataDoc.StylePriority.UseBorders = false;
            this.labelDataDoc.StylePriority.UseFont = false;
            this.labelDataDoc.Text = "Data do documento";
            // 
            // dataDoc
            // 
            this.dataDoc.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.dataDoc.CanGrow = false;
            this.dataDoc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.dataDoc")});
            this.dataDoc.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dataDoc.LocationFloat = new DevExpress.Utils.PointFloat(177.9598F, 109.4274F);
            this.dataDoc.Name = "dataDoc";
            this.dataDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.dataDoc.SizeF = new System.Drawing.SizeF(92.28439F, 14.99999F);
            this.dataDoc.StylePriority.UseBorders = false;
            this.dataDoc.StylePriority.UseFont = false;
            this.dataDoc.StylePriority.UseTextAlignment = false;
            this.dataDoc.Text = "dataDoc";
            this.dataDoc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelNumDocumento
            // 
            this.labelNumDocumento.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelNumDocumento.CanGrow = false;
            this.labelNumDocumento.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelNumDocumento.LocationFloat = new DevExpress.Utils.PointFloat(270.2442F, 100.4275F);
            this.labelNumDocumento.Name = "labelNumDocumento";
            this.labelNumDocumento.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelNumDocumento.SizeF = new System.Drawing.SizeF(92.03181F, 8.999992F);
            this.labelNumDocumento.StylePriority.UseBorders = false;
            this.labelNumDocumento.StylePriority.UseFont = false;
            this.labelNumDocumento.Text = "Nº do documento";
            // 
            // numDoc
            // 
            this.numDoc.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.numDoc.CanGrow = false;
            this.numDoc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.numDoc")});
            this.numDoc.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.numDoc.LocationFloat = new DevExpress.Utils.PointFloat(270.2442F, 109.4275F);
            this.numDoc.Name = "numDoc";
            this.numDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.numDoc.SizeF = new System.Drawing.SizeF(92.0318F, 14.99951F);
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
            this.labelEspecieDoc.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelEspecieDoc.LocationFloat = new DevExpress.Utils.PointFloat(362.276F, 100.4275F);
            this.labelEspecieDoc.Name = "labelEspecieDoc";
            this.labelEspecieDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelEspecieDoc.SizeF = new System.Drawing.SizeF(72.26755F, 9F);
            this.labelEspecieDoc.StylePriority.UseBorders = false;
            this.labelEspecieDoc.StylePriority.UseFont = false;
            this.labelEspecieDoc.Text = "Espécie";
            // 
            // especieDoc
            // 
            this.especieDoc.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.especieDoc.CanGrow = false;
            this.especieDoc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.especieDoc")});
            this.especieDoc.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.especieDoc.LocationFloat = new DevExpress.Utils.PointFloat(362.2796F, 109.4274F);
            this.especieDoc.Name = "especieDoc";
            this.especieDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.especieDoc.SizeF = new System.Drawing.SizeF(72.2641F, 14.99998F);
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
            this.labelAceite.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelAceite.LocationFloat = new DevExpress.Utils.PointFloat(434.5436F, 100.4274F);
            this.labelAceite.Name = "labelAceite";
            this.labelAceite.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelAceite.SizeF = new System.Drawing.SizeF(61.18033F, 8.999985F);
            this.labelAceite.StylePriority.UseBorders = false;
            this.labelAceite.StylePriority.UseFont = false;
            this.labelAceite.Text = "Aceite";
            // 
            // aceite
            // 
            this.aceite.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.aceite.CanGrow = false;
            this.aceite.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.aceite")});
            this.aceite.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.aceite.LocationFloat = new DevExpress.Utils.PointFloat(434.5437F, 109.4274F);
            this.aceite.Name = "aceite";
            this.aceite.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.aceite.SizeF = new System.Drawing.SizeF(61.18027F, 15.00003F);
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
            this.labelDataProc.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelDataProc.LocationFloat = new DevExpress.Utils.PointFloat(495.7239F, 100.4275F);
            this.labelDataProc.Name = "labelDataProc";
            this.labelDataProc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelDataProc.SizeF = new System.Drawing.SizeF(116.9758F, 9F);
            this.labelDataProc.StylePriority.UseBorders = false;
            this.labelDataProc.StylePriority.UseFont = false;
            this.labelDataProc.Text = "Data processamento";
            // 
            // dataProc
            // 
            this.dataProc.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.dataProc.CanGrow = false;
            this.dataProc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.dataProc")});
            this.dataProc.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dataProc.LocationFloat = new DevExpress.Utils.PointFloat(495.7239F, 109.4274F);
            this.dataProc.Name = "dataProc";
            this.dataProc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.dataProc.SizeF = new System.Drawing.SizeF(116.9758F, 14.99988F);
            this.dataProc.StylePriority.UseBorders = false;
            this.dataProc.StylePriority.UseFont = false;
            this.dataProc.StylePriority.UseTextAlignment = false;
            this.dataProc.Text = "dataProc";
            this.dataProc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // xrLabel1
            // 
            this.xrLabel1.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.xrLabel1.CanGrow = false;
            this.xrLabel1.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel1.LocationFloat = new DevExpress.Utils.PointFloat(612.707F, 34.00001F);
            this.xrLabel1.Name = "xrLabel1";
            this.xrLabel1.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel1.SizeF = new System.Drawing.SizeF(157.2929F, 8.907722F);
            this.xrLabel1.StylePriority.UseBorders = false;
            this.xrLabel1.StylePriority.UseFont = false;
            this.xrLabel1.Text = "Vencimento";
            // 
            // xrLabel2
            // 
            this.xrLabel2.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrLabel2.CanGrow = false;
            this.xrLabel2.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.vencimento")});
            this.xrLabel2.Font = new System.Drawing.Font("Courier New", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel2.LocationFloat = new DevExpress.Utils.PointFloat(612.707F, 42.90773F);
            this.xrLabel2.Name = "xrLabel2";
            this.xrLabel2.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel2.SizeF = new System.Drawing.SizeF(157.2894F, 34.61179F);
            this.xrLabel2.StylePriority.UseBorders = false;
            this.xrLabel2.StylePriority.UseFont = false;
            this.xrLabel2.StylePriority.UseTextAlignment = false;
            this.xrLabel2.Text = "vencimento";
            this.xrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelAgenciaCod
            // 
            this.labelAgenciaCod.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelAgenciaCod.CanGrow = false;
            this.labelAgenciaCod.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelAgenciaCod.LocationFloat = new DevExpress.Utils.PointFloat(612.707F, 77.51965F);
            this.labelAgenciaCod.Name = "labelAgenciaCod";
            this.labelAgenciaCod.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelAgenciaCod.SizeF = new System.Drawing.SizeF(157.2896F, 8.999977F);
            this.labelAgenciaCod.StylePriority.UseBorders = false;
            this.labelAgenciaCod.StylePriority.UseFont = false;
            this.labelAgenciaCod.Text = "Agência/Código do Beneficiário";
            // 
            // agenciaCod
            // 
            this.agenciaCod.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.agenciaCod.CanGrow = false;
            this.agenciaCod.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.agenciaCod")});
            this.agenciaCod.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.agenciaCod.LocationFloat = new DevExpress.Utils.PointFloat(612.7059F, 86.51965F);
            this.agenciaCod.Name = "agenciaCod";
            this.agenciaCod.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.agenciaCod.SizeF = new System.Drawing.SizeF(157.2908F, 13.90779F);
            this.agenciaCod.StylePriority.UseBorders = false;
            this.agenciaCod.StylePriority.UseFont = false;
            this.agenciaCod.StylePriority.UseTextAlignment = false;
            this.agenciaCod.Text = "agenciaCod";
            this.agenciaCod.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // xrLabel3
            // 
            this.xrLabel3.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.xrLabel3.CanGrow = false;
            this.xrLabel3.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel3.LocationFloat = new DevExpress.Utils.PointFloat(612.7001F, 100.4275F);
            this.xrLabel3.Name = "xrLabel3";
            this.xrLabel3.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel3.SizeF = new System.Drawing.SizeF(157.2966F, 9.000015F);
            this.xrLabel3.StylePriority.UseBorders = false;
            this.xrLabel3.StylePriority.UseFont = false;
            this.xrLabel3.Text = "Nosso Número";
            // 
            // xrLabel4
            // 
            this.xrLabel4.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrLabel4.CanGrow = false;
            this.xrLabel4.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.nossoNumero")});
            this.xrLabel4.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel4.LocationFloat = new DevExpress.Utils.PointFloat(612.6998F, 109.4274F);
            this.xrLabel4.Name = "xrLabel4";
            this.xrLabel4.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel4.SizeF = new System.Drawing.SizeF(157.2964F, 15F);
            this.xrLabel4.StylePriority.UseBorders = false;
            this.xrLabel4.StylePriority.UseFont = false;
            this.xrLabel4.StylePriority.UseTextAlignment = false;
            this.xrLabel4.Text = "nossoNumero";
            this.xrLabel4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            // 
            // labelValorDoc
            // 
            this.labelValorDoc.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.labelValorDoc.CanGrow = false;
            this.labelValorDoc.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelValorDoc.LocationFloat = new DevExpress.Utils.PointFloat(612.7059F, 124.4275F);
            this.labelValorDoc.Name = "labelValorDoc";
            this.labelValorDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelValorDoc.SizeF = new System.Drawing.SizeF(157.2966F, 8.999481F);
            this.labelValorDoc.StylePriority.UseBorders = false;
            this.labelValorDoc.StylePriority.UseFont = false;
            this.labelValorDoc.Text = " (=) Valor do Documento";
            // 
            // valorDoc
            // 
            this.valorDoc.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.valorDoc.CanGrow = false;
            this.valorDoc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.valorDoc")});
            this.valorDoc.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.valorDoc.LocationFloat = new DevExpress.Utils.PointFloat(612.7001F, 133.4271F);
            this.valorDoc.Name = "valorDoc";
            this.valorDoc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.valorDoc.SizeF = new System.Drawing.SizeF(157.2968F, 14.99995F);
            this.valorDoc.StylePriority.UseBorders = false;
            this.valorDoc.StylePriority.UseFont = false;
            this.valorDoc.StylePriority.UseTextAlignment = false;
            this.valorDoc.Text = "valorDoc";
            this.valorDoc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // xrLabel5
            // 
            this.xrLabel5.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right;
            this.xrLabel5.CanGrow = false;
            this.xrLabel5.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel5.LocationFloat = new DevExpress.Utils.PointFloat(612.7034F, 148.4274F);
            this.xrLabel5.Name = "xrLabel5";
            this.xrLabel5.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel5.SizeF = new System.Drawing.SizeF(157.2966F, 9F);
            this.xrLabel5.StylePriority.UseBorders = false;
            this.xrLabel5.StylePriority.UseFont = false;
            this.xrLabel5.Text = " (-) Desconto";
            // 
            // xrLabel6
            // 
            this.xrLabel6.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrLabel6.CanGrow = false;
            this.xrLabel6.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.desconto")});
            this.xrLabel6.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel6.LocationFloat = new DevExpress.Utils.PointFloat(612.7057F, 157.4273F);
            this.xrLabel6.Name = "xrLabel6";
            this.xrLabel6.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel6.SizeF = new System.Drawing.SizeF(157.2964F, 12.90785F);
            this.xrLabel6.StylePriority.UseBorders = false;
            this.xrLabel6.StylePriority.UseFont = false;
            this.xrLabel6.StylePriority.UseTextAlignment = false;
            this.xrLabel6.Text = "desconto";
            this.xrLabel6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // labelOutrasDedAbat
            // 
            this.labelOutrasDedAbat.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right;
            this.labelOutrasDedAbat.CanGrow = false;
            this.labelOutrasDedAbat.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelOutrasDedAbat.LocationFloat = new DevExpress.Utils.PointFloat(612.7055F, 170.3352F);
            this.labelOutrasDedAbat.Name = "labelOutrasDedAbat";
            this.labelOutrasDedAbat.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelOutrasDedAbat.SizeF = new System.Drawing.SizeF(157.2965F, 8.999924F);
            this.labelOutrasDedAbat.StylePriority.UseBorders = false;
            this.labelOutrasDedAbat.StylePriority.UseFont = false;
            this.labelOutrasDedAbat.Text = " (-) Outras Deduções/Abatimentos";
            // 
            // outrasDedAbat
            // 
            this.outrasDedAbat.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.outrasDedAbat.CanGrow = false;
            this.outrasDedAbat.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.outrasDedAbat")});
            this.outrasDedAbat.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.outrasDedAbat.LocationFloat = new DevExpress.Utils.PointFloat(612.7059F, 179.3351F);
            this.outrasDedAbat.Name = "outrasDedAbat";
            this.outrasDedAbat.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.outrasDedAbat.SizeF = new System.Drawing.SizeF(157.2961F, 12.90764F);
            this.outrasDedAbat.StylePriority.UseBorders = false;
            this.outrasDedAbat.StylePriority.UseFont = false;
            this.outrasDedAbat.StylePriority.UseTextAlignment = false;
            this.outrasDedAbat.Text = "outrasDedAbat";
            this.outrasDedAbat.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // xrLabel7
            // 
            this.xrLabel7.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right;
            this.xrLabel7.CanGrow = false;
            this.xrLabel7.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel7.LocationFloat = new DevExpress.Utils.PointFloat(612.7059F, 192.2427F);
            this.xrLabel7.Name = "xrLabel7";
            this.xrLabel7.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel7.SizeF = new System.Drawing.SizeF(157.2966F, 8.999893F);
            this.xrLabel7.StylePriority.UseBorders = false;
            this.xrLabel7.StylePriority.UseFont = false;
            this.xrLabel7.Text = " (+) Mora/Multa/Juros";
            // 
            // xrLabel8
            // 
            this.xrLabel8.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrLabel8.CanGrow = false;
            this.xrLabel8.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.moraMultaJuros")});
            this.xrLabel8.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel8.LocationFloat = new DevExpress.Utils.PointFloat(612.7059F, 201.2425F);
            this.xrLabel8.Name = "xrLabel8";
            this.xrLabel8.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel8.SizeF = new System.Drawing.SizeF(157.2967F, 12.90793F);
            this.xrLabel8.StylePriority.UseBorders = false;
            this.xrLabel8.StylePriority.UseFont = false;
            this.xrLabel8.StylePriority.UseTextAlignment = false;
            this.xrLabel8.Text = "moraMultaJuros";
            this.xrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // labelOutrosAcresc
            // 
            this.labelOutrosAcresc.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right;
            this.labelOutrosAcresc.CanGrow = false;
            this.labelOutrosAcresc.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelOutrosAcresc.LocationFloat = new DevExpress.Utils.PointFloat(612.7059F, 214.1505F);
            this.labelOutrosAcresc.Name = "labelOutrosAcresc";
            this.labelOutrosAcresc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelOutrosAcresc.SizeF = new System.Drawing.SizeF(157.2966F, 8.999847F);
            this.labelOutrosAcresc.StylePriority.UseBorders = false;
            this.labelOutrosAcresc.StylePriority.UseFont = false;
            this.labelOutrosAcresc.Text = " (+) Outros Acréscimos";
            // 
            // outrosAcresc
            // 
            this.outrosAcresc.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.outrosAcresc.CanGrow = false;
            this.outrosAcresc.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.outrosAcresc")});
            this.outrosAcresc.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.outrosAcresc.LocationFloat = new DevExpress.Utils.PointFloat(612.7055F, 223.1503F);
            this.outrosAcresc.Name = "outrosAcresc";
            this.outrosAcresc.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.outrosAcresc.SizeF = new System.Drawing.SizeF(157.2966F, 12.90794F);
            this.outrosAcresc.StylePriority.UseBorders = false;
            this.outrosAcresc.StylePriority.UseFont = false;
            this.outrosAcresc.StylePriority.UseTextAlignment = false;
            this.outrosAcresc.Text = "outrosAcresc";
            this.outrosAcresc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // xrLabel9
            // 
            this.xrLabel9.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right;
            this.xrLabel9.CanGrow = false;
            this.xrLabel9.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel9.LocationFloat = new DevExpress.Utils.PointFloat(612.7059F, 236.0583F);
            this.xrLabel9.Name = "xrLabel9";
            this.xrLabel9.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel9.SizeF = new System.Drawing.SizeF(157.2966F, 8.999878F);
            this.xrLabel9.StylePriority.UseBorders = false;
            this.xrLabel9.StylePriority.UseFont = false;
            this.xrLabel9.Text = " (=) Valor Cobrado";
            // 
            // xrLabel10
            // 
            this.xrLabel10.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.xrLabel10.CanGrow = false;
            this.xrLabel10.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.valorCobrado")});
            this.xrLabel10.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel10.LocationFloat = new DevExpress.Utils.PointFloat(612.7059F, 245.0581F);
            this.xrLabel10.Name = "xrLabel10";
            this.xrLabel10.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel10.SizeF = new System.Drawing.SizeF(157.2967F, 12.90778F);
            this.xrLabel10.StylePriority.UseBorders = false;
            this.xrLabel10.StylePriority.UseFont = false;
            this.xrLabel10.StylePriority.UseTextAlignment = false;
            this.xrLabel10.Text = "valorCobrado";
            this.xrLabel10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            // 
            // cnpjCpfPag
            // 
            this.cnpjCpfPag.Borders = DevExpress.XtraPrinting.BorderSide.Right;
            this.cnpjCpfPag.CanGrow = false;
            this.cnpjCpfPag.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.cnpjCpfPag")});
            this.cnpjCpfPag.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cnpjCpfPag.LocationFloat = new DevExpress.Utils.PointFloat(612.6998F, 257.9659F);
            this.cnpjCpfPag.Name = "cnpjCpfPag";
            this.cnpjCpfPag.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.cnpjCpfPag.SizeF = new System.Drawing.SizeF(157.2965F, 10F);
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
            this.labelCnpjCpfPag.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelCnpjCpfPag.LocationFloat = new DevExpress.Utils.PointFloat(556.2362F, 257.966F);
            this.labelCnpjCpfPag.Name = "labelCnpjCpfPag";
            this.labelCnpjCpfPag.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelCnpjCpfPag.SizeF = new System.Drawing.SizeF(56.46353F, 10F);
            this.labelCnpjCpfPag.StylePriority.UseBorders = false;
            this.labelCnpjCpfPag.StylePriority.UseFont = false;
            this.labelCnpjCpfPag.Text = "CNPJ/CPF:";
            // 
            // xrLabel11
            // 
            this.xrLabel11.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.xrLabel11.CanGrow = false;
            this.xrLabel11.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.pagador")});
            this.xrLabel11.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel11.LocationFloat = new DevExpress.Utils.PointFloat(177.965F, 267.966F);
            this.xrLabel11.Multiline = true;
            this.xrLabel11.Name = "xrLabel11";
            this.xrLabel11.Padding = new DevExpress.XtraPrinting.PaddingInfo(15, 2, 0, 0, 100F);
            this.xrLabel11.SizeF = new System.Drawing.SizeF(378.2712F, 39.99997F);
            this.xrLabel11.StylePriority.UseBorders = false;
            this.xrLabel11.StylePriority.UseFont = false;
            this.xrLabel11.StylePriority.UsePadding = false;
            this.xrLabel11.Text = "pagador";
            // 
            // xrLabel12
            // 
            this.xrLabel12.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.xrLabel12.CanGrow = false;
            this.xrLabel12.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel12.LocationFloat = new DevExpress.Utils.PointFloat(177.9598F, 257.9659F);
            this.xrLabel12.Name = "xrLabel12";
            this.xrLabel12.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel12.SizeF = new System.Drawing.SizeF(378.2764F, 10.00003F);
            this.xrLabel12.StylePriority.UseBorders = false;
            this.xrLabel12.StylePriority.UseFont = false;
            this.xrLabel12.Text = "Pagador:";
            // 
            // sacadorAval
            // 
            this.sacadorAval.Borders = DevExpress.XtraPrinting.BorderSide.Bottom;
            this.sacadorAval.CanGrow = false;
            this.sacadorAval.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.sacadorAval")});
            this.sacadorAval.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.sacadorAval.LocationFloat = new DevExpress.Utils.PointFloat(274.4394F, 307.966F);
            this.sacadorAval.Name = "sacadorAval";
            this.sacadorAval.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.sacadorAval.SizeF = new System.Drawing.SizeF(242.9446F, 10F);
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
            this.labelCnpjCpfAval.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelCnpjCpfAval.LocationFloat = new DevExpress.Utils.PointFloat(517.384F, 307.966F);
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
            this.cnpjCpfAval.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cnpjCpfAval.LocationFloat = new DevExpress.Utils.PointFloat(573.8474F, 307.966F);
            this.cnpjCpfAval.Name = "cnpjCpfAval";
            this.cnpjCpfAval.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.cnpjCpfAval.SizeF = new System.Drawing.SizeF(85.92969F, 9.999939F);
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
            this.labelCodBaixa.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelCodBaixa.LocationFloat = new DevExpress.Utils.PointFloat(659.7771F, 307.9661F);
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
            this.codBaixa.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.codBaixa.CanGrow = false;
            this.codBaixa.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.codBaixa")});
            this.codBaixa.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.codBaixa.LocationFloat = new DevExpress.Utils.PointFloat(734.3162F, 307.9661F);
            this.codBaixa.Name = "codBaixa";
            this.codBaixa.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.codBaixa.SizeF = new System.Drawing.SizeF(35.6864F, 10.00006F);
            this.codBaixa.StylePriority.UseBorders = false;
            this.codBaixa.StylePriority.UseFont = false;
            this.codBaixa.StylePriority.UseTextAlignment = false;
            this.codBaixa.Text = "codBaixa";
            this.codBaixa.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            // 
            // xrLabel13
            // 
            this.xrLabel13.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.xrLabel13.CanGrow = false;
            this.xrLabel13.Font = new System.Drawing.Font("Courier New", 3.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.xrLabel13.LocationFloat = new DevExpress.Utils.PointFloat(627.0529F, 317.9661F);
            this.xrLabel13.Name = "xrLabel13";
            this.xrLabel13.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.xrLabel13.SizeF = new System.Drawing.SizeF(142.941F, 11.48816F);
            this.xrLabel13.StylePriority.UseBorders = false;
            this.xrLabel13.StylePriority.UseFont = false;
            this.xrLabel13.StylePriority.UseTextAlignment = false;
            this.xrLabel13.Text = "Autenticação Mecänica - Ficha de Compensação";
            this.xrLabel13.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            // 
            // agenciaBeneficiario
            // 
            this.agenciaBeneficiario.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.agenciaBeneficiario.CanGrow = false;
            this.agenciaBeneficiario.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.agenciaCod")});
            this.agenciaBeneficiario.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.agenciaBeneficiario.LocationFloat = new DevExpress.Utils.PointFloat(0.01262294F, 64.81549F);
            this.agenciaBeneficiario.Name = "agenciaBeneficiario";
            this.agenciaBeneficiario.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.agenciaBeneficiario.SizeF = new System.Drawing.SizeF(158.529F, 13F);
            this.agenciaBeneficiario.StylePriority.UseBorders = false;
            this.agenciaBeneficiario.StylePriority.UseFont = false;
            this.agenciaBeneficiario.StylePriority.UseTextAlignment = false;
            this.agenciaBeneficiario.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.agenciaBeneficiario.WordWrap = false;
            // 
            // beneficiarioSub
            // 
            this.beneficiarioSub.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.beneficiarioSub.CanGrow = false;
            this.beneficiarioSub.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.beneficiarioEndereco")});
            this.beneficiarioSub.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.beneficiarioSub.LocationFloat = new DevExpress.Utils.PointFloat(177.964F, 77.81551F);
            this.beneficiarioSub.Multiline = true;
            this.beneficiarioSub.Name = "beneficiarioSub";
            this.beneficiarioSub.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.beneficiarioSub.SizeF = new System.Drawing.SizeF(337.2557F, 22.612F);
            this.beneficiarioSub.StylePriority.UseBorders = false;
            this.beneficiarioSub.StylePriority.UseFont = false;
            this.beneficiarioSub.StylePriority.UseTextAlignment = false;
            this.beneficiarioSub.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.beneficiarioSub.WordWrap = false;
            // 
            // labelBeneficiarioSub
            // 
            this.labelBeneficiarioSub.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right;
            this.labelBeneficiarioSub.CanGrow = false;
            this.labelBeneficiarioSub.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelBeneficiarioSub.LocationFloat = new DevExpress.Utils.PointFloat(177.964F, 68.90776F);
            this.labelBeneficiarioSub.Name = "labelBeneficiarioSub";
            this.labelBeneficiarioSub.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelBeneficiarioSub.SizeF = new System.Drawing.SizeF(337.2557F, 8.907761F);
            this.labelBeneficiarioSub.StylePriority.UseBorders = false;
            this.labelBeneficiarioSub.StylePriority.UseFont = false;
            this.labelBeneficiarioSub.Text = "Beneficiário";
            this.labelBeneficiarioSub.WordWrap = false;
            // 
            // linhaDigitavel
            // 
            this.linhaDigitavel.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.linhaDigitavel.CanGrow = false;
            this.linhaDigitavel.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.linhaDigitavel")});
            this.linhaDigitavel.Font = new System.Drawing.Font("Times New Roman", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.linhaDigitavel.LocationFloat = new DevExpress.Utils.PointFloat(336.55F, 6F);
            this.linhaDigitavel.Name = "linhaDigitavel";
            this.linhaDigitavel.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.linhaDigitavel.SizeF = new System.Drawing.SizeF(433.4498F, 28.00001F);
            this.linhaDigitavel.StylePriority.UseBorders = false;
            this.linhaDigitavel.StylePriority.UseFont = false;
            this.linhaDigitavel.StylePriority.UseTextAlignment = false;
            this.linhaDigitavel.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.linhaDigitavel.WordWrap = false;
            // 
            // imageBanco
            // 
            this.imageBanco.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.imageBanco.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Image", null, "Boleto.logoBanco")});
            this.imageBanco.LocationFloat = new DevExpress.Utils.PointFloat(177.96F, 6F);
            this.imageBanco.Name = "imageBanco";
            this.imageBanco.SizeF = new System.Drawing.SizeF(100F, 28F);
            this.imageBanco.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage;
            this.imageBanco.StylePriority.UseBorders = false;
            // 
            // numBancoSub
            // 
            this.numBancoSub.Borders = DevExpress.XtraPrinting.BorderSide.Bottom;
            this.numBancoSub.CanGrow = false;
            this.numBancoSub.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.numBancoDigito")});
            this.numBancoSub.Font = new System.Drawing.Font("Arial", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.numBancoSub.LocationFloat = new DevExpress.Utils.PointFloat(277.96F, 6F);
            this.numBancoSub.Name = "numBancoSub";
            this.numBancoSub.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.numBancoSub.SizeF = new System.Drawing.SizeF(58.58615F, 27.99998F);
            this.numBancoSub.StylePriority.UseBorders = false;
            this.numBancoSub.StylePriority.UseFont = false;
            this.numBancoSub.StylePriority.UseTextAlignment = false;
            this.numBancoSub.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.numBancoSub.WordWrap = false;
            // 
            // labelLocalPagamento
            // 
            this.labelLocalPagamento.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right;
            this.labelLocalPagamento.CanGrow = false;
            this.labelLocalPagamento.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelLocalPagamento.LocationFloat = new DevExpress.Utils.PointFloat(177.964F, 34F);
            this.labelLocalPagamento.Name = "labelLocalPagamento";
            this.labelLocalPagamento.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelLocalPagamento.SizeF = new System.Drawing.SizeF(434.7429F, 8.907742F);
            this.labelLocalPagamento.StylePriority.UseBorders = false;
            this.labelLocalPagamento.StylePriority.UseFont = false;
            this.labelLocalPagamento.Text = "Local de Pagamento";
            this.labelLocalPagamento.WordWrap = false;
            // 
            // localPagamento
            // 
            this.localPagamento.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.localPagamento.CanGrow = false;
            this.localPagamento.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.localPagamento")});
            this.localPagamento.Font = new System.Drawing.Font("Courier New", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.localPagamento.LocationFloat = new DevExpress.Utils.PointFloat(177.9622F, 42.90775F);
            this.localPagamento.Multiline = true;
            this.localPagamento.Name = "localPagamento";
            this.localPagamento.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.localPagamento.SizeF = new System.Drawing.SizeF(434.74F, 26F);
            this.localPagamento.StylePriority.UseBorders = false;
            this.localPagamento.StylePriority.UseFont = false;
            this.localPagamento.StylePriority.UseTextAlignment = false;
            this.localPagamento.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            // 
            // imagemTesoura
            // 
            this.imagemTesoura.Image = ((System.Drawing.Image)(resources.GetObject("imagemTesoura.Image")));
            this.imagemTesoura.LocationFloat = new DevExpress.Utils.PointFloat(5F, 362.53F);
            this.imagemTesoura.Name = "imagemTesoura";
            this.imagemTesoura.SizeF = new System.Drawing.SizeF(765.99F, 20.9166F);
            this.imagemTesoura.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage;
            // 
            // beneficiarioFinal
            // 
            this.beneficiarioFinal.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.beneficiarioFinal.CanGrow = false;
            this.beneficiarioFinal.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.sacadorAval")});
            this.beneficiarioFinal.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.beneficiarioFinal.LocationFloat = new DevExpress.Utils.PointFloat(0F, 329.2811F);
            this.beneficiarioFinal.Name = "beneficiarioFinal";
            this.beneficiarioFinal.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.beneficiarioFinal.SizeF = new System.Drawing.SizeF(158.529F, 11F);
            this.beneficiarioFinal.StylePriority.UseBorders = false;
            this.beneficiarioFinal.StylePriority.UseFont = false;
            this.beneficiarioFinal.WordWrap = false;
            // 
            // labelBeneficiarioFinal
            // 
            this.labelBeneficiarioFinal.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelBeneficiarioFinal.CanGrow = false;
            this.labelBeneficiarioFinal.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelBeneficiarioFinal.LocationFloat = new DevExpress.Utils.PointFloat(0F, 320.3736F);
            this.labelBeneficiarioFinal.Multiline = true;
            this.labelBeneficiarioFinal.Name = "labelBeneficiarioFinal";
            this.labelBeneficiarioFinal.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelBeneficiarioFinal.SizeF = new System.Drawing.SizeF(158.529F, 8.907745F);
            this.labelBeneficiarioFinal.StylePriority.UseBorders = false;
            this.labelBeneficiarioFinal.StylePriority.UseFont = false;
            this.labelBeneficiarioFinal.Text = "Beneficiário Final:";
            this.labelBeneficiarioFinal.WordWrap = false;
            // 
            // labelPagador
            // 
            this.labelPagador.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelPagador.CanGrow = false;
            this.labelPagador.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelPagador.LocationFloat = new DevExpress.Utils.PointFloat(0F, 289.4659F);
            this.labelPagador.Multiline = true;
            this.labelPagador.Name = "labelPagador";
            this.labelPagador.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelPagador.SizeF = new System.Drawing.SizeF(158.529F, 8.907745F);
            this.labelPagador.StylePriority.UseBorders = false;
            this.labelPagador.StylePriority.UseFont = false;
            this.labelPagador.Text = "Pagador";
            this.labelPagador.WordWrap = false;
            // 
            // pagador
            // 
            this.pagador.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.pagador.CanGrow = false;
            this.pagador.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.pagadorCarne")});
            this.pagador.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.pagador.LocationFloat = new DevExpress.Utils.PointFloat(0F, 298.3736F);
            this.pagador.Name = "pagador";
            this.pagador.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.pagador.SizeF = new System.Drawing.SizeF(158.529F, 12.40759F);
            this.pagador.StylePriority.UseBorders = false;
            this.pagador.StylePriority.UseFont = false;
            this.pagador.WordWrap = false;
            // 
            // numeroDocumento
            // 
            this.numeroDocumento.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.numeroDocumento.CanGrow = false;
            this.numeroDocumento.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.numDoc")});
            this.numeroDocumento.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.numeroDocumento.LocationFloat = new DevExpress.Utils.PointFloat(0F, 276.4659F);
            this.numeroDocumento.Name = "numeroDocumento";
            this.numeroDocumento.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.numeroDocumento.SizeF = new System.Drawing.SizeF(158.529F, 12.99997F);
            this.numeroDocumento.StylePriority.UseBorders = false;
            this.numeroDocumento.StylePriority.UseFont = false;
            this.numeroDocumento.StylePriority.UseTextAlignment = false;
            this.numeroDocumento.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.numeroDocumento.WordWrap = false;
            // 
            // labelNumeroDocumento
            // 
            this.labelNumeroDocumento.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelNumeroDocumento.CanGrow = false;
            this.labelNumeroDocumento.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelNumeroDocumento.LocationFloat = new DevExpress.Utils.PointFloat(0F, 267.5582F);
            this.labelNumeroDocumento.Multiline = true;
            this.labelNumeroDocumento.Name = "labelNumeroDocumento";
            this.labelNumeroDocumento.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelNumeroDocumento.SizeF = new System.Drawing.SizeF(158.529F, 8.907745F);
            this.labelNumeroDocumento.StylePriority.UseBorders = false;
            this.labelNumeroDocumento.StylePriority.UseFont = false;
            this.labelNumeroDocumento.Text = "N° do documento";
            this.labelNumeroDocumento.WordWrap = false;
            // 
            // beneficiario
            // 
            this.beneficiario.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.beneficiario.CanGrow = false;
            this.beneficiario.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.beneficiario")});
            this.beneficiario.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.beneficiario.LocationFloat = new DevExpress.Utils.PointFloat(0F, 249.9851F);
            this.beneficiario.Multiline = true;
            this.beneficiario.Name = "beneficiario";
            this.beneficiario.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.beneficiario.SizeF = new System.Drawing.SizeF(158.529F, 17.57318F);
            this.beneficiario.StylePriority.UseBorders = false;
            this.beneficiario.StylePriority.UseFont = false;
            // 
            // labelBeneficiario
            // 
            this.labelBeneficiario.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelBeneficiario.CanGrow = false;
            this.labelBeneficiario.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelBeneficiario.LocationFloat = new DevExpress.Utils.PointFloat(0F, 241.0774F);
            this.labelBeneficiario.Multiline = true;
            this.labelBeneficiario.Name = "labelBeneficiario";
            this.labelBeneficiario.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelBeneficiario.SizeF = new System.Drawing.SizeF(158.529F, 8.907745F);
            this.labelBeneficiario.StylePriority.UseBorders = false;
            this.labelBeneficiario.StylePriority.UseFont = false;
            this.labelBeneficiario.Text = "Beneficiário";
            this.labelBeneficiario.WordWrap = false;
            // 
            // nossoNumero
            // 
            this.nossoNumero.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.nossoNumero.CanGrow = false;
            this.nossoNumero.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.nossoNumero")});
            this.nossoNumero.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.nossoNumero.LocationFloat = new DevExpress.Utils.PointFloat(0.01358986F, 230.0774F);
            this.nossoNumero.Name = "nossoNumero";
            this.nossoNumero.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.nossoNumero.SizeF = new System.Drawing.SizeF(158.5299F, 10.99998F);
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
            this.labelNossoNumero.LocationFloat = new DevExpress.Utils.PointFloat(0.01358986F, 221.1696F);
            this.labelNossoNumero.Multiline = true;
            this.labelNossoNumero.Name = "labelNossoNumero";
            this.labelNossoNumero.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelNossoNumero.SizeF = new System.Drawing.SizeF(158.529F, 8.907745F);
            this.labelNossoNumero.StylePriority.UseBorders = false;
            this.labelNossoNumero.StylePriority.UseFont = false;
            this.labelNossoNumero.Text = "Nosso Número";
            this.labelNossoNumero.WordWrap = false;
            // 
            // valorCobrado
            // 
            this.valorCobrado.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.valorCobrado.CanGrow = false;
            this.valorCobrado.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.valorCobrado")});
            this.valorCobrado.Font = new System.Drawing.Font("Courier New", 6F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.valorCobrado.LocationFloat = new DevExpress.Utils.PointFloat(0F, 210.1696F);
            this.valorCobrado.Name = "valorCobrado";
            this.valorCobrado.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.valorCobrado.SizeF = new System.Drawing.SizeF(158.5299F, 11F);
            this.valorCobrado.SnapLineMargin = new DevExpress.XtraPrinting.PaddingInfo(0, 20, 0, 0, 100F);
            this.valorCobrado.StylePriority.UseBorders = false;
            this.valorCobrado.StylePriority.UseFont = false;
            this.valorCobrado.StylePriority.UseTextAlignment = false;
            this.valorCobrado.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            this.valorCobrado.WordWrap = false;
            // 
            // labelValorCobrado
            // 
            this.labelValorCobrado.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelValorCobrado.CanGrow = false;
            this.labelValorCobrado.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelValorCobrado.LocationFloat = new DevExpress.Utils.PointFloat(0F, 201.2618F);
            this.labelValorCobrado.Multiline = true;
            this.labelValorCobrado.Name = "labelValorCobrado";
            this.labelValorCobrado.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelValorCobrado.SizeF = new System.Drawing.SizeF(158.529F, 8.907761F);
            this.labelValorCobrado.StylePriority.UseBorders = false;
            this.labelValorCobrado.StylePriority.UseFont = false;
            this.labelValorCobrado.Text = "(=) Valor Cobrado";
            this.labelValorCobrado.WordWrap = false;
            // 
            // outrosAcrescimos
            // 
            this.outrosAcrescimos.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.outrosAcrescimos.CanGrow = false;
            this.outrosAcrescimos.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.outrosAcresc")});
            this.outrosAcrescimos.Font = new System.Drawing.Font("Courier New", 6F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.outrosAcrescimos.LocationFloat = new DevExpress.Utils.PointFloat(0.01262294F, 190.2618F);
            this.outrosAcrescimos.Name = "outrosAcrescimos";
            this.outrosAcrescimos.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.outrosAcrescimos.SizeF = new System.Drawing.SizeF(158.5299F, 11F);
            this.outrosAcrescimos.SnapLineMargin = new DevExpress.XtraPrinting.PaddingInfo(0, 20, 0, 0, 100F);
            this.outrosAcrescimos.StylePriority.UseBorders = false;
            this.outrosAcrescimos.StylePriority.UseFont = false;
            this.outrosAcrescimos.StylePriority.UseTextAlignment = false;
            this.outrosAcrescimos.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            this.outrosAcrescimos.WordWrap = false;
            // 
            // labelOutrosAcrescimos
            // 
            this.labelOutrosAcrescimos.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelOutrosAcrescimos.CanGrow = false;
            this.labelOutrosAcrescimos.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelOutrosAcrescimos.LocationFloat = new DevExpress.Utils.PointFloat(0.01262294F, 181.3541F);
            this.labelOutrosAcrescimos.Multiline = true;
            this.labelOutrosAcrescimos.Name = "labelOutrosAcrescimos";
            this.labelOutrosAcrescimos.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelOutrosAcrescimos.SizeF = new System.Drawing.SizeF(158.529F, 8.907761F);
            this.labelOutrosAcrescimos.StylePriority.UseBorders = false;
            this.labelOutrosAcrescimos.StylePriority.UseFont = false;
            this.labelOutrosAcrescimos.Text = "(+) Outros Acréscimos";
            this.labelOutrosAcrescimos.WordWrap = false;
            // 
            // moraMultaJuros
            // 
            this.moraMultaJuros.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.moraMultaJuros.CanGrow = false;
            this.moraMultaJuros.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.moraMultaJuros")});
            this.moraMultaJuros.Font = new System.Drawing.Font("Courier New", 6F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.moraMultaJuros.LocationFloat = new DevExpress.Utils.PointFloat(0F, 170.3541F);
            this.moraMultaJuros.Name = "moraMultaJuros";
            this.moraMultaJuros.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.moraMultaJuros.SizeF = new System.Drawing.SizeF(158.5299F, 11F);
            this.moraMultaJuros.SnapLineMargin = new DevExpress.XtraPrinting.PaddingInfo(0, 20, 0, 0, 100F);
            this.moraMultaJuros.StylePriority.UseBorders = false;
            this.moraMultaJuros.StylePriority.UseFont = false;
            this.moraMultaJuros.StylePriority.UseTextAlignment = false;
            this.moraMultaJuros.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            this.moraMultaJuros.WordWrap = false;
            // 
            // labelMoraMultaJuros
            // 
            this.labelMoraMultaJuros.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelMoraMultaJuros.CanGrow = false;
            this.labelMoraMultaJuros.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelMoraMultaJuros.LocationFloat = new DevExpress.Utils.PointFloat(0F, 161.4465F);
            this.labelMoraMultaJuros.Multiline = true;
            this.labelMoraMultaJuros.Name = "labelMoraMultaJuros";
            this.labelMoraMultaJuros.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelMoraMultaJuros.SizeF = new System.Drawing.SizeF(158.529F, 8.907745F);
            this.labelMoraMultaJuros.StylePriority.UseBorders = false;
            this.labelMoraMultaJuros.StylePriority.UseFont = false;
            this.labelMoraMultaJuros.Text = "(+) Mora/Multa/Juros";
            this.labelMoraMultaJuros.WordWrap = false;
            // 
            // outras
            // 
            this.outras.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.outras.CanGrow = false;
            this.outras.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.outrasDedAbat")});
            this.outras.Font = new System.Drawing.Font("Courier New", 6F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.outras.LocationFloat = new DevExpress.Utils.PointFloat(0F, 150.4465F);
            this.outras.Name = "outras";
            this.outras.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.outras.SizeF = new System.Drawing.SizeF(158.5299F, 11F);
            this.outras.SnapLineMargin = new DevExpress.XtraPrinting.PaddingInfo(0, 20, 0, 0, 100F);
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
            this.labelOutras.LocationFloat = new DevExpress.Utils.PointFloat(0F, 141.5387F);
            this.labelOutras.Multiline = true;
            this.labelOutras.Name = "labelOutras";
            this.labelOutras.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelOutras.SizeF = new System.Drawing.SizeF(158.529F, 8.907745F);
            this.labelOutras.StylePriority.UseBorders = false;
            this.labelOutras.StylePriority.UseFont = false;
            this.labelOutras.Text = "(-) Outras Deduções/Abatimento";
            this.labelOutras.WordWrap = false;
            // 
            // desconto
            // 
            this.desconto.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.desconto.CanGrow = false;
            this.desconto.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.desconto")});
            this.desconto.Font = new System.Drawing.Font("Courier New", 6F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.desconto.LocationFloat = new DevExpress.Utils.PointFloat(0.01262294F, 130.5387F);
            this.desconto.Name = "desconto";
            this.desconto.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.desconto.SizeF = new System.Drawing.SizeF(158.5299F, 11F);
            this.desconto.SnapLineMargin = new DevExpress.XtraPrinting.PaddingInfo(0, 20, 0, 0, 100F);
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
            this.labelDesconto.LocationFloat = new DevExpress.Utils.PointFloat(0.01262294F, 121.631F);
            this.labelDesconto.Multiline = true;
            this.labelDesconto.Name = "labelDesconto";
            this.labelDesconto.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelDesconto.SizeF = new System.Drawing.SizeF(158.529F, 8.907745F);
            this.labelDesconto.StylePriority.UseBorders = false;
            this.labelDesconto.StylePriority.UseFont = false;
            this.labelDesconto.Text = "(-) Desconto";
            this.labelDesconto.WordWrap = false;
            // 
            // valorDocumento
            // 
            this.valorDocumento.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.valorDocumento.CanGrow = false;
            this.valorDocumento.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.valorDoc")});
            this.valorDocumento.Font = new System.Drawing.Font("Courier New", 6F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.valorDocumento.LocationFloat = new DevExpress.Utils.PointFloat(0.01268916F, 108.6311F);
            this.valorDocumento.Name = "valorDocumento";
            this.valorDocumento.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.valorDocumento.SizeF = new System.Drawing.SizeF(158.529F, 12.99998F);
            this.valorDocumento.SnapLineMargin = new DevExpress.XtraPrinting.PaddingInfo(0, 20, 0, 0, 100F);
            this.valorDocumento.StylePriority.UseBorders = false;
            this.valorDocumento.StylePriority.UseFont = false;
            this.valorDocumento.StylePriority.UseTextAlignment = false;
            this.valorDocumento.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            this.valorDocumento.WordWrap = false;
            // 
            // labelValorDocumento
            // 
            this.labelValorDocumento.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelValorDocumento.CanGrow = false;
            this.labelValorDocumento.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelValorDocumento.LocationFloat = new DevExpress.Utils.PointFloat(0.01268916F, 99.7232F);
            this.labelValorDocumento.Multiline = true;
            this.labelValorDocumento.Name = "labelValorDocumento";
            this.labelValorDocumento.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelValorDocumento.SizeF = new System.Drawing.SizeF(158.529F, 8.907745F);
            this.labelValorDocumento.StylePriority.UseBorders = false;
            this.labelValorDocumento.StylePriority.UseFont = false;
            this.labelValorDocumento.Text = "(=) Valor do Documento";
            this.labelValorDocumento.WordWrap = false;
            // 
            // quantidadeMoeda
            // 
            this.quantidadeMoeda.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.quantidadeMoeda.CanGrow = false;
            this.quantidadeMoeda.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.qtdeMoeda")});
            this.quantidadeMoeda.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.quantidadeMoeda.LocationFloat = new DevExpress.Utils.PointFloat(42.15597F, 86.72325F);
            this.quantidadeMoeda.Name = "quantidadeMoeda";
            this.quantidadeMoeda.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.quantidadeMoeda.SizeF = new System.Drawing.SizeF(116.3857F, 13.00001F);
            this.quantidadeMoeda.SnapLineMargin = new DevExpress.XtraPrinting.PaddingInfo(0, 20, 0, 0, 100F);
            this.quantidadeMoeda.StylePriority.UseBorders = false;
            this.quantidadeMoeda.StylePriority.UseFont = false;
            this.quantidadeMoeda.StylePriority.UseTextAlignment = false;
            this.quantidadeMoeda.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight;
            this.quantidadeMoeda.WordWrap = false;
            // 
            // labelEspecie
            // 
            this.labelEspecie.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelEspecie.CanGrow = false;
            this.labelEspecie.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelEspecie.LocationFloat = new DevExpress.Utils.PointFloat(0.01262294F, 77.81548F);
            this.labelEspecie.Name = "labelEspecie";
            this.labelEspecie.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelEspecie.SizeF = new System.Drawing.SizeF(42.14335F, 8.907753F);
            this.labelEspecie.StylePriority.UseBorders = false;
            this.labelEspecie.StylePriority.UseFont = false;
            this.labelEspecie.Text = "Espécie";
            this.labelEspecie.WordWrap = false;
            // 
            // labelQtMoeda
            // 
            this.labelQtMoeda.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelQtMoeda.CanGrow = false;
            this.labelQtMoeda.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelQtMoeda.LocationFloat = new DevExpress.Utils.PointFloat(42.15597F, 77.8155F);
            this.labelQtMoeda.Name = "labelQtMoeda";
            this.labelQtMoeda.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelQtMoeda.SizeF = new System.Drawing.SizeF(116.3857F, 8.907738F);
            this.labelQtMoeda.StylePriority.UseBorders = false;
            this.labelQtMoeda.StylePriority.UseFont = false;
            this.labelQtMoeda.Text = "Quantidade moeda";
            this.labelQtMoeda.WordWrap = false;
            // 
            // especie
            // 
            this.especie.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.especie.CanGrow = false;
            this.especie.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.especieMoeda")});
            this.especie.Font = new System.Drawing.Font("Courier New", 6F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.especie.LocationFloat = new DevExpress.Utils.PointFloat(0.01262294F, 86.72325F);
            this.especie.Name = "especie";
            this.especie.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.especie.SizeF = new System.Drawing.SizeF(42.14335F, 13.00001F);
            this.especie.StylePriority.UseBorders = false;
            this.especie.StylePriority.UseFont = false;
            this.especie.StylePriority.UseTextAlignment = false;
            this.especie.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.especie.WordWrap = false;
            // 
            // logoBoleto
            // 
            this.logoBoleto.Borders = DevExpress.XtraPrinting.BorderSide.Right | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.logoBoleto.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Image", null, "Boleto.logoBanco")});
            this.logoBoleto.LocationFloat = new DevExpress.Utils.PointFloat(0.01F, 6F);
            this.logoBoleto.Name = "logoBoleto";
            this.logoBoleto.SizeF = new System.Drawing.SizeF(84.24617F, 27.99999F);
            this.logoBoleto.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage;
            this.logoBoleto.StylePriority.UseBorders = false;
            // 
            // vencimento
            // 
            this.vencimento.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.vencimento.CanGrow = false;
            this.vencimento.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.vencimento")});
            this.vencimento.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.vencimento.LocationFloat = new DevExpress.Utils.PointFloat(61.99999F, 42.90774F);
            this.vencimento.Name = "vencimento";
            this.vencimento.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.vencimento.SizeF = new System.Drawing.SizeF(96.54163F, 13F);
            this.vencimento.StylePriority.UseBorders = false;
            this.vencimento.StylePriority.UseFont = false;
            this.vencimento.StylePriority.UseTextAlignment = false;
            this.vencimento.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.vencimento.WordWrap = false;
            // 
            // labelVencimento
            // 
            this.labelVencimento.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelVencimento.CanGrow = false;
            this.labelVencimento.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelVencimento.LocationFloat = new DevExpress.Utils.PointFloat(61.99999F, 34F);
            this.labelVencimento.Name = "labelVencimento";
            this.labelVencimento.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelVencimento.SizeF = new System.Drawing.SizeF(96.54163F, 8.907742F);
            this.labelVencimento.StylePriority.UseBorders = false;
            this.labelVencimento.StylePriority.UseFont = false;
            this.labelVencimento.Text = "Vencimento";
            this.labelVencimento.WordWrap = false;
            // 
            // parcela
            // 
            this.parcela.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.parcela.CanGrow = false;
            this.parcela.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.parcelaPlano")});
            this.parcela.Font = new System.Drawing.Font("Courier New", 6F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.parcela.LocationFloat = new DevExpress.Utils.PointFloat(0.01262294F, 42.90773F);
            this.parcela.Name = "parcela";
            this.parcela.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.parcela.SizeF = new System.Drawing.SizeF(61.98738F, 13F);
            this.parcela.StylePriority.UseBorders = false;
            this.parcela.StylePriority.UseFont = false;
            this.parcela.StylePriority.UseTextAlignment = false;
            this.parcela.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.parcela.WordWrap = false;
            // 
            // labelParcela
            // 
            this.labelParcela.Borders = DevExpress.XtraPrinting.BorderSide.Left;
            this.labelParcela.CanGrow = false;
            this.labelParcela.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelParcela.LocationFloat = new DevExpress.Utils.PointFloat(0.01262294F, 33.99999F);
            this.labelParcela.Name = "labelParcela";
            this.labelParcela.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelParcela.SizeF = new System.Drawing.SizeF(61.98738F, 8.907745F);
            this.labelParcela.StylePriority.UseBorders = false;
            this.labelParcela.StylePriority.UseFont = false;
            this.labelParcela.Text = "Parcela/Plano";
            this.labelParcela.WordWrap = false;
            // 
            // labelRecibo
            // 
            this.labelRecibo.Borders = DevExpress.XtraPrinting.BorderSide.Left | DevExpress.XtraPrinting.BorderSide.Bottom;
            this.labelRecibo.CanGrow = false;
            this.labelRecibo.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelRecibo.LocationFloat = new DevExpress.Utils.PointFloat(119.2554F, 5.999989F);
            this.labelRecibo.Multiline = true;
            this.labelRecibo.Name = "labelRecibo";
            this.labelRecibo.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelRecibo.SizeF = new System.Drawing.SizeF(39.28811F, 28F);
            this.labelRecibo.StylePriority.UseBorders = false;
            this.labelRecibo.StylePriority.UseFont = false;
            this.labelRecibo.Text = "Recibo \r\ndo Pagador";
            // 
            // labelNumBanco
            // 
            this.labelNumBanco.Borders = DevExpress.XtraPrinting.BorderSide.None;
            this.labelNumBanco.CanGrow = false;
            this.labelNumBanco.Font = new System.Drawing.Font("Courier New", 5.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelNumBanco.LocationFloat = new DevExpress.Utils.PointFloat(84.26F, 6F);
            this.labelNumBanco.Name = "labelNumBanco";
            this.labelNumBanco.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.labelNumBanco.SizeF = new System.Drawing.SizeF(34.99543F, 8.907743F);
            this.labelNumBanco.StylePriority.UseBorders = false;
            this.labelNumBanco.StylePriority.UseFont = false;
            this.labelNumBanco.Text = "Banco";
            this.labelNumBanco.WordWrap = false;
            // 
            // numBanco
            // 
            this.numBanco.Borders = DevExpress.XtraPrinting.BorderSide.Bottom;
            this.numBanco.CanGrow = false;
            this.numBanco.DataBindings.AddRange(new DevExpress.XtraReports.UI.XRBinding[] {
            new DevExpress.XtraReports.UI.XRBinding("Text", null, "Boleto.numBancoDigito")});
            this.numBanco.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.numBanco.LocationFloat = new DevExpress.Utils.PointFloat(84.26001F, 14.90773F);
            this.numBanco.Name = "numBanco";
            this.numBanco.Padding = new DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F);
            this.numBanco.SizeF = new System.Drawing.SizeF(34.99543F, 19.09225F);
            this.numBanco.StylePriority.UseBorders = false;
            this.numBanco.StylePriority.UseFont = false;
            this.numBanco.WordWrap = false;
            // 
            // CarneVerticalReport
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
            this.Margins = new System.Drawing.Printing.Margins(21, 30, 0, 0);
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
    }
}
