namespace Talledex.UAU.Reports.Fiscal.DANFSe
{
    public partial class DANFSeReports : Talledex.UAU.Reports.Core.BaseReports.UAUReportsObject
    {
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();

            // ------------------------------------------------------------------
            // CABECALHO
            // ------------------------------------------------------------------
            xrlBlocoCabecalho   = new DevExpress.XtraReports.UI.XRLabel();
            xrcLogo             = new DevExpress.XtraReports.UI.XRPictureBox();
            xrlBordHdrLogo      = new DevExpress.XtraReports.UI.XRLabel();

            xrlBordHdrTitulo    = new DevExpress.XtraReports.UI.XRLabel();
            xrlTitDANFSe        = new DevExpress.XtraReports.UI.XRLabel();
            xrlSubtitDANFSe     = new DevExpress.XtraReports.UI.XRLabel();
            lblHomologacao      = new DevExpress.XtraReports.UI.XRLabel();

            xrlBordHdrMunic     = new DevExpress.XtraReports.UI.XRLabel();
            lblMunicipio        = new DevExpress.XtraReports.UI.XRLabel();
            lblAmbienteCabecalho= new DevExpress.XtraReports.UI.XRLabel();

            xrlHdr_ChaveAcesso  = new DevExpress.XtraReports.UI.XRLabel();
            valChaveAcesso      = new DevExpress.XtraReports.UI.XRLabel();

            xrlHdr_NumeroNFSe   = new DevExpress.XtraReports.UI.XRLabel();
            valNumeroNFSe       = new DevExpress.XtraReports.UI.XRLabel();

            xrlHdr_CompetenciaNFSe  = new DevExpress.XtraReports.UI.XRLabel();
            valCompetenciaNFSe      = new DevExpress.XtraReports.UI.XRLabel();

            xrlHdr_DataHoraEmissaoNFSe  = new DevExpress.XtraReports.UI.XRLabel();
            valDataHoraEmissaoNFSe      = new DevExpress.XtraReports.UI.XRLabel();

            xrlHdr_NumeroDPS    = new DevExpress.XtraReports.UI.XRLabel();
            valNumeroDPS        = new DevExpress.XtraReports.UI.XRLabel();

            xrlHdr_SerieDPS     = new DevExpress.XtraReports.UI.XRLabel();
            valSerieDPS         = new DevExpress.XtraReports.UI.XRLabel();

            xrlHdr_DataHoraEmissaoDPS   = new DevExpress.XtraReports.UI.XRLabel();
            valDataHoraEmissaoDPS       = new DevExpress.XtraReports.UI.XRLabel();

            xrlBord_EmitenteTipo     = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_EmitenteTipo      = new DevExpress.XtraReports.UI.XRLabel();
            valEmitenteTipo          = new DevExpress.XtraReports.UI.XRLabel();

            xrlHdr_SituacaoTexto = new DevExpress.XtraReports.UI.XRLabel();
            valSituacaoTexto     = new DevExpress.XtraReports.UI.XRLabel();

            xrlHdr_Finalidade    = new DevExpress.XtraReports.UI.XRLabel();
            valFinalidade        = new DevExpress.XtraReports.UI.XRLabel();

            xrcQrCode            = new DevExpress.XtraReports.UI.XRBarCode();

            lblAutenticidade     = new DevExpress.XtraReports.UI.XRLabel();

            // ------------------------------------------------------------------
            // EMITENTE
            // ------------------------------------------------------------------
            xrlBlocoEmitente              = new DevExpress.XtraReports.UI.XRLabel();
            xrlTitBlocoEmitente           = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_PrestCpfCnpjNif        = new DevExpress.XtraReports.UI.XRLabel();
            valPrestCpfCnpjNif            = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_PrestInscricaoMunicipal= new DevExpress.XtraReports.UI.XRLabel();
            valPrestInscricaoMunicipal    = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_PrestTelefone          = new DevExpress.XtraReports.UI.XRLabel();
            valPrestTelefone              = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_PrestNome              = new DevExpress.XtraReports.UI.XRLabel();
            valPrestNome                  = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_PrestMunicipio         = new DevExpress.XtraReports.UI.XRLabel();
            valPrestMunicipio             = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_PrestCEP               = new DevExpress.XtraReports.UI.XRLabel();
            valPrestCEP                   = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_PrestEndereco          = new DevExpress.XtraReports.UI.XRLabel();
            valPrestEndereco              = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_PrestEmail             = new DevExpress.XtraReports.UI.XRLabel();
            valPrestEmail                 = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_PrestSimplesNacional   = new DevExpress.XtraReports.UI.XRLabel();
            valPrestSimplesNacional       = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_PrestRegimeApuracaoSN  = new DevExpress.XtraReports.UI.XRLabel();
            valPrestRegimeApuracaoSN      = new DevExpress.XtraReports.UI.XRLabel();

            // ------------------------------------------------------------------
            // TOMADOR
            // ------------------------------------------------------------------
            xrlBlocoTomador              = new DevExpress.XtraReports.UI.XRLabel();
            xrlTitBlocoTomador           = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_TomaCpfCnpjNif        = new DevExpress.XtraReports.UI.XRLabel();
            valTomaCpfCnpjNif            = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_TomaInscricaoMunicipal= new DevExpress.XtraReports.UI.XRLabel();
            valTomaInscricaoMunicipal    = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_TomaTelefone          = new DevExpress.XtraReports.UI.XRLabel();
            valTomaTelefone              = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_TomaNome              = new DevExpress.XtraReports.UI.XRLabel();
            valTomaNome                  = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_TomaMunicipio         = new DevExpress.XtraReports.UI.XRLabel();
            valTomaMunicipio             = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_TomaCEP               = new DevExpress.XtraReports.UI.XRLabel();
            valTomaCEP                   = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_TomaEndereco          = new DevExpress.XtraReports.UI.XRLabel();
            valTomaEndereco              = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_TomaEmail             = new DevExpress.XtraReports.UI.XRLabel();
            valTomaEmail                 = new DevExpress.XtraReports.UI.XRLabel();
            lblTomadorMsg                = new DevExpress.XtraReports.UI.XRLabel();

            // ------------------------------------------------------------------
            // DESTINATARIO
            // ------------------------------------------------------------------
            xrlBlocoDestinatario              = new DevExpress.XtraReports.UI.XRLabel();
            xrlTitBlocoDestinatario           = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_DestCpfCnpjNif             = new DevExpress.XtraReports.UI.XRLabel();
            valDestCpfCnpjNif                 = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_DestTelefone               = new DevExpress.XtraReports.UI.XRLabel();
            valDestTelefone                   = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_DestNome                   = new DevExpress.XtraReports.UI.XRLabel();
            valDestNome                       = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_DestMunicipio              = new DevExpress.XtraReports.UI.XRLabel();
            valDestMunicipio                  = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_DestCEP                    = new DevExpress.XtraReports.UI.XRLabel();
            valDestCEP                        = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_DestEndereco               = new DevExpress.XtraReports.UI.XRLabel();
            valDestEndereco                   = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_DestEmail                  = new DevExpress.XtraReports.UI.XRLabel();
            valDestEmail                      = new DevExpress.XtraReports.UI.XRLabel();
            lblDestinatarioMsg                = new DevExpress.XtraReports.UI.XRLabel();

            // ------------------------------------------------------------------
            // INTERMEDIARIO
            // ------------------------------------------------------------------
            xrlBlocoIntermediario              = new DevExpress.XtraReports.UI.XRLabel();
            xrlTitBlocoIntermediario           = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IntermCpfCnpjNif            = new DevExpress.XtraReports.UI.XRLabel();
            valIntermCpfCnpjNif                = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IntermInscricaoMunicipal    = new DevExpress.XtraReports.UI.XRLabel();
            valIntermInscricaoMunicipal        = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IntermTelefone              = new DevExpress.XtraReports.UI.XRLabel();
            valIntermTelefone                  = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IntermNome                  = new DevExpress.XtraReports.UI.XRLabel();
            valIntermNome                      = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IntermMunicipio             = new DevExpress.XtraReports.UI.XRLabel();
            valIntermMunicipio                 = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IntermCEP                   = new DevExpress.XtraReports.UI.XRLabel();
            valIntermCEP                       = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IntermEndereco              = new DevExpress.XtraReports.UI.XRLabel();
            valIntermEndereco                  = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IntermEmail                 = new DevExpress.XtraReports.UI.XRLabel();
            valIntermEmail                     = new DevExpress.XtraReports.UI.XRLabel();
            lblIntermediarioMsg                = new DevExpress.XtraReports.UI.XRLabel();

            // ------------------------------------------------------------------
            // SERVICO
            // ------------------------------------------------------------------
            xrlBlocoServico                       = new DevExpress.XtraReports.UI.XRLabel();
            xrlTitBlocoServico                    = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_ServCodTributacaoNacional      = new DevExpress.XtraReports.UI.XRLabel();
            valServCodTributacaoNacional          = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_ServCodigoNBS                  = new DevExpress.XtraReports.UI.XRLabel();
            valServCodigoNBS                      = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_ServLocalPrestacao             = new DevExpress.XtraReports.UI.XRLabel();
            valServLocalPrestacao                 = new DevExpress.XtraReports.UI.XRLabel();
            valServDescricaoTributacao            = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_ServDescricaoServico           = new DevExpress.XtraReports.UI.XRLabel();
            valServDescricaoServico               = new DevExpress.XtraReports.UI.XRLabel();

            // ------------------------------------------------------------------
            // TRIBUTOS MUNICIPAIS (ISSQN)
            // ------------------------------------------------------------------
            xrlBlocoTribMun                   = new DevExpress.XtraReports.UI.XRLabel();
            xrlTitBlocoTribMun                = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IssTipoTributacao          = new DevExpress.XtraReports.UI.XRLabel();
            valIssTipoTributacao              = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IssMunicipioIncidencia     = new DevExpress.XtraReports.UI.XRLabel();
            valIssMunicipioIncidencia         = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IssRegimeEspecial          = new DevExpress.XtraReports.UI.XRLabel();
            valIssRegimeEspecial              = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IssTipoImunidade           = new DevExpress.XtraReports.UI.XRLabel();
            valIssTipoImunidade               = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IssSuspensaoExigibilidade  = new DevExpress.XtraReports.UI.XRLabel();
            valIssSuspensaoExigibilidade      = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IssNumProcessoSuspensao    = new DevExpress.XtraReports.UI.XRLabel();
            valIssNumProcessoSuspensao        = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IssBeneficioMunicipal      = new DevExpress.XtraReports.UI.XRLabel();
            valIssBeneficioMunicipal          = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IssCalculoBM               = new DevExpress.XtraReports.UI.XRLabel();
            valIssCalculoBM                   = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IssTotalDeducoes           = new DevExpress.XtraReports.UI.XRLabel();
            valIssTotalDeducoes               = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IssDescontoIncondicionado  = new DevExpress.XtraReports.UI.XRLabel();
            valIssDescontoIncondicionado      = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IssBaseCalculo             = new DevExpress.XtraReports.UI.XRLabel();
            valIssBaseCalculo                 = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IssAliquota                = new DevExpress.XtraReports.UI.XRLabel();
            valIssAliquota                    = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IssRetencao                = new DevExpress.XtraReports.UI.XRLabel();
            valIssRetencao                    = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IssApurado                 = new DevExpress.XtraReports.UI.XRLabel();
            valIssApurado                     = new DevExpress.XtraReports.UI.XRLabel();
            lblIssqnMsg                       = new DevExpress.XtraReports.UI.XRLabel();

            // ------------------------------------------------------------------
            // TRIBUTOS FEDERAIS
            // ------------------------------------------------------------------
            xrlBlocoTribFed                    = new DevExpress.XtraReports.UI.XRLabel();
            xrlTitBlocoTribFed                 = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_FedIRRF                     = new DevExpress.XtraReports.UI.XRLabel();
            valFedIRRF                         = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_FedContribPrevidenciaria    = new DevExpress.XtraReports.UI.XRLabel();
            valFedContribPrevidenciaria        = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_FedContribSociais           = new DevExpress.XtraReports.UI.XRLabel();
            valFedContribSociais               = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_FedPisDebito                = new DevExpress.XtraReports.UI.XRLabel();
            valFedPisDebito                    = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_FedCofinsDebito             = new DevExpress.XtraReports.UI.XRLabel();
            valFedCofinsDebito                 = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_FedDescricaoContribSociais  = new DevExpress.XtraReports.UI.XRLabel();
            valFedDescricaoContribSociais      = new DevExpress.XtraReports.UI.XRLabel();

            // ------------------------------------------------------------------
            // IBS / CBS
            // ------------------------------------------------------------------
            xrlBlocoIbsCbs                     = new DevExpress.XtraReports.UI.XRLabel();
            xrlTitBlocoIbsCbs                  = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IbsCstClassTrib             = new DevExpress.XtraReports.UI.XRLabel();
            valIbsCstClassTrib                 = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IbsIndOpCombo               = new DevExpress.XtraReports.UI.XRLabel();
            valIbsIndOpCombo                   = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IbsExclusoesReducoes        = new DevExpress.XtraReports.UI.XRLabel();
            valIbsExclusoesReducoes            = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IbsBaseCalculoApos          = new DevExpress.XtraReports.UI.XRLabel();
            valIbsBaseCalculoApos              = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IbsRedAliqCombo             = new DevExpress.XtraReports.UI.XRLabel();
            valIbsRedAliqCombo                 = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IbsAliqEstadualMun          = new DevExpress.XtraReports.UI.XRLabel();
            valIbsAliqEstadualMun              = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IbsAliqEfetMun              = new DevExpress.XtraReports.UI.XRLabel();
            valIbsAliqEfetMun                  = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IbsValorApuradoMun          = new DevExpress.XtraReports.UI.XRLabel();
            valIbsValorApuradoMun              = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IbsAliqEfetivaEst           = new DevExpress.XtraReports.UI.XRLabel();
            valIbsAliqEfetivaEst               = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IbsValorApuradoEst          = new DevExpress.XtraReports.UI.XRLabel();
            valIbsValorApuradoEst              = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_IbsValorTotalApurado        = new DevExpress.XtraReports.UI.XRLabel();
            valIbsValorTotalApurado            = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_CbsAliquota                 = new DevExpress.XtraReports.UI.XRLabel();
            valCbsAliquota                     = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_CbsAliqEfetiva              = new DevExpress.XtraReports.UI.XRLabel();
            valCbsAliqEfetiva                  = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_CbsValorTotalApurado        = new DevExpress.XtraReports.UI.XRLabel();
            valCbsValorTotalApurado            = new DevExpress.XtraReports.UI.XRLabel();

            // ------------------------------------------------------------------
            // VALOR TOTAL
            // ------------------------------------------------------------------
            xrlBlocoValorTotal                 = new DevExpress.XtraReports.UI.XRLabel();
            xrlTitBlocoValorTotal              = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_TotValorServico             = new DevExpress.XtraReports.UI.XRLabel();
            valTotValorServico                 = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_TotDescontoIncondicionado   = new DevExpress.XtraReports.UI.XRLabel();
            valTotDescontoIncondicionado       = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_TotDescontoCondicionado     = new DevExpress.XtraReports.UI.XRLabel();
            valTotDescontoCondicionado         = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_TotRetencoesTotais          = new DevExpress.XtraReports.UI.XRLabel();
            valTotRetencoesTotais              = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_TotValorLiquido             = new DevExpress.XtraReports.UI.XRLabel();
            valTotValorLiquido                 = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_TotIBSCBS                   = new DevExpress.XtraReports.UI.XRLabel();
            valTotIBSCBS                       = new DevExpress.XtraReports.UI.XRLabel();
            xrlBord_TotValorLiquidoComIBSCBS   = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_TotValorLiquidoComIBSCBS    = new DevExpress.XtraReports.UI.XRLabel();
            valTotValorLiquidoComIBSCBS        = new DevExpress.XtraReports.UI.XRLabel();

            // ------------------------------------------------------------------
            // TOTAIS APROXIMADOS
            // ------------------------------------------------------------------
            xrlBlocoTotaisAprox                = new DevExpress.XtraReports.UI.XRLabel();
            xrlTitBlocoTotaisAprox             = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_TotaisFederais              = new DevExpress.XtraReports.UI.XRLabel();
            valTotaisFederais                  = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_TotaisEstaduais             = new DevExpress.XtraReports.UI.XRLabel();
            valTotaisEstaduais                 = new DevExpress.XtraReports.UI.XRLabel();
            xrlHdr_TotaisMunicipais            = new DevExpress.XtraReports.UI.XRLabel();
            valTotaisMunicipais                = new DevExpress.XtraReports.UI.XRLabel();

            // ------------------------------------------------------------------
            // INFORMACOES COMPLEMENTARES
            // ------------------------------------------------------------------
            xrlBlocoInfoComp                   = new DevExpress.XtraReports.UI.XRLabel();
            xrlTitBlocoInfoComp                = new DevExpress.XtraReports.UI.XRLabel();
            lblInformacoesComplementares       = new DevExpress.XtraReports.UI.XRLabel();

            // ------------------------------------------------------------------
            // CANHOTO
            // ------------------------------------------------------------------
            xrlBlocoCanhoto                    = new DevExpress.XtraReports.UI.XRLabel();
            xrlCanhotoDiv1                     = new DevExpress.XtraReports.UI.XRLabel();
            xrlCanhotoDiv2                     = new DevExpress.XtraReports.UI.XRLabel();
            lblCanhotoData                     = new DevExpress.XtraReports.UI.XRLabel();
            lblCanhotoAssinatura               = new DevExpress.XtraReports.UI.XRLabel();
            lblCanhotoChaveTit                 = new DevExpress.XtraReports.UI.XRLabel();
            valCanhotoChave                    = new DevExpress.XtraReports.UI.XRLabel();

            // ------------------------------------------------------------------
            // BORDA EXTERNA
            // ------------------------------------------------------------------
            xrlBordaExterna                    = new DevExpress.XtraReports.UI.XRLabel();

            ((System.ComponentModel.ISupportInitialize)(this.UAUDataSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.xrTable1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();

            // ==================================================================
            // Configurar cada controle
            // ==================================================================

            // BLOCO CABECALHO
            this.xrlBlocoCabecalho.Name         = "xrlBlocoCabecalho";
            this.xrlBlocoCabecalho.LocationFloat= new DevExpress.Utils.PointFloat(0F, 0F);
            this.xrlBlocoCabecalho.SizeF        = new System.Drawing.SizeF(811.0236F, 160.6299F);
            this.xrlBlocoCabecalho.Text         = "";
            this.xrlBlocoCabecalho.ForeColor    = System.Drawing.Color.Black;
            this.xrlBlocoCabecalho.BackColor    = System.Drawing.Color.Transparent;
            this.xrlBlocoCabecalho.Borders      = DevExpress.XtraPrinting.BorderSide.Top;
            this.xrlBlocoCabecalho.BorderWidth  = 0.5F;
            this.xrlBlocoCabecalho.BorderColor  = System.Drawing.Color.Black;
            this.xrlBlocoCabecalho.CanGrow  = false;
            this.xrlBlocoCabecalho.CanShrink= false;
            this.xrlBlocoCabecalho.StylePriority.UseForeColor = false;
            this.xrlBlocoCabecalho.StylePriority.UseBorders = false;
            this.xrlBlocoCabecalho.StylePriority.UseBorderWidth = false;
            this.xrlBlocoCabecalho.StylePriority.UseBorderColor = false;
            this.xrlBlocoCabecalho.StylePriority.UseBackColor = false;

            // LOGO
            this.xrcLogo.Name            = "xrcLogo";
            this.xrcLogo.LocationFloat   = new DevExpress.Utils.PointFloat(5.9055F, 5.9055F);
            this.xrcLogo.SizeF           = new System.Drawing.SizeF(157.4803F, 33.4646F);
            this.xrcLogo.Sizing          = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage;

            this.xrlBordHdrLogo.Name          = "xrlBordHdrLogo";
            this.xrlBordHdrLogo.LocationFloat = new DevExpress.Utils.PointFloat(0F, 0F);
            this.xrlBordHdrLogo.SizeF         = new System.Drawing.SizeF(202.7559F, 51.1811F);
            this.xrlBordHdrLogo.Text          = "";
            this.xrlBordHdrLogo.ForeColor     = System.Drawing.Color.Black;
            this.xrlBordHdrLogo.BackColor     = System.Drawing.Color.FromArgb((int)((byte)(242)), (int)((byte)(242)), (int)((byte)(242)));
            this.xrlBordHdrLogo.Borders       = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlBordHdrLogo.CanGrow       = false;
            this.xrlBordHdrLogo.CanShrink     = false;
            this.xrlBordHdrLogo.StylePriority.UseForeColor = false;
            this.xrlBordHdrLogo.StylePriority.UseBorders = false;
            this.xrlBordHdrLogo.StylePriority.UseBackColor = false;

            // TIT DANFSE
            this.xrlBordHdrTitulo.Name          = "xrlBordHdrTitulo";
            this.xrlBordHdrTitulo.LocationFloat = new DevExpress.Utils.PointFloat(202.7559F, 0F);
            this.xrlBordHdrTitulo.SizeF         = new System.Drawing.SizeF(405.5118F, 51.1811F);
            this.xrlBordHdrTitulo.Text          = "";
            this.xrlBordHdrTitulo.ForeColor     = System.Drawing.Color.Black;
            this.xrlBordHdrTitulo.BackColor     = System.Drawing.Color.FromArgb((int)((byte)(242)), (int)((byte)(242)), (int)((byte)(242)));
            this.xrlBordHdrTitulo.Borders       = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlBordHdrTitulo.CanGrow       = false;
            this.xrlBordHdrTitulo.CanShrink     = false;
            this.xrlBordHdrTitulo.StylePriority.UseForeColor = false;
            this.xrlBordHdrTitulo.StylePriority.UseBorders = false;
            this.xrlBordHdrTitulo.StylePriority.UseBackColor = false;

            // SUBTITULOS DO TITULO DO DANFSE
            this.xrlTitDANFSe.Name          = "xrlTitDANFSe";
            this.xrlTitDANFSe.LocationFloat = new DevExpress.Utils.PointFloat(202.7559F, 3.937F);
            this.xrlTitDANFSe.SizeF         = new System.Drawing.SizeF(405.5118F, 15.748F);
            this.xrlTitDANFSe.Text          = "DANFSe v2.0";
            this.xrlTitDANFSe.Font          = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold);
            this.xrlTitDANFSe.ForeColor     = System.Drawing.Color.Black;
            this.xrlTitDANFSe.BackColor     = System.Drawing.Color.Transparent;
            this.xrlTitDANFSe.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.xrlTitDANFSe.Borders       = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlTitDANFSe.StylePriority.UseFont = false;
            this.xrlTitDANFSe.StylePriority.UseForeColor = false;
            this.xrlTitDANFSe.StylePriority.UseTextAlignment = false;
            this.xrlTitDANFSe.StylePriority.UseBorders = false;
            this.xrlTitDANFSe.StylePriority.UseBackColor = false;

            this.xrlSubtitDANFSe.Name          = "xrlSubtitDANFSe";
            this.xrlSubtitDANFSe.LocationFloat = new DevExpress.Utils.PointFloat(202.7559F, 17.7165F);
            this.xrlSubtitDANFSe.SizeF         = new System.Drawing.SizeF(405.5118F, 13.7795F);
            this.xrlSubtitDANFSe.Text          = "Documento Auxiliar da NFS-e";
            this.xrlSubtitDANFSe.Font          = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold);
            this.xrlSubtitDANFSe.ForeColor     = System.Drawing.Color.Black;
            this.xrlSubtitDANFSe.BackColor     = System.Drawing.Color.Transparent;
            this.xrlSubtitDANFSe.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.xrlSubtitDANFSe.Borders       = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlSubtitDANFSe.StylePriority.UseFont = false;
            this.xrlSubtitDANFSe.StylePriority.UseForeColor = false;
            this.xrlSubtitDANFSe.StylePriority.UseTextAlignment = false;
            this.xrlSubtitDANFSe.StylePriority.UseBorders = false;
            this.xrlSubtitDANFSe.StylePriority.UseBackColor = false;

            // HOMOLOGACAO
            this.lblHomologacao.Name          = "lblHomologacao";
            this.lblHomologacao.LocationFloat = new DevExpress.Utils.PointFloat(202.7559F, 32.6772F);
            this.lblHomologacao.SizeF         = new System.Drawing.SizeF(405.5118F, 17.3228F);
            this.lblHomologacao.Text          = "NFS-e SEM VALIDADE JURÍDICA";
            this.lblHomologacao.Font          = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold);
            this.lblHomologacao.ForeColor     = System.Drawing.Color.Red;
            this.lblHomologacao.BackColor     = System.Drawing.Color.Transparent;
            this.lblHomologacao.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter;
            this.lblHomologacao.Borders       = DevExpress.XtraPrinting.BorderSide.None;
            this.lblHomologacao.Visible       = false;
            this.lblHomologacao.StylePriority.UseFont = false;
            this.lblHomologacao.StylePriority.UseForeColor = false;
            this.lblHomologacao.StylePriority.UseTextAlignment = false;
            this.lblHomologacao.StylePriority.UseBorders = false;
            this.lblHomologacao.StylePriority.UseBackColor = false;

            // MUNICIPIO EMITENTE
            this.xrlBordHdrMunic.Name          = "xrlBordHdrMunic";
            this.xrlBordHdrMunic.LocationFloat = new DevExpress.Utils.PointFloat(608.2677F, 0F);
            this.xrlBordHdrMunic.SizeF         = new System.Drawing.SizeF(202.7559F, 51.1811F);
            this.xrlBordHdrMunic.Text          = "";
            this.xrlBordHdrMunic.ForeColor     = System.Drawing.Color.Black;
            this.xrlBordHdrMunic.BackColor     = System.Drawing.Color.FromArgb((int)((byte)(242)), (int)((byte)(242)), (int)((byte)(242)));
            this.xrlBordHdrMunic.Borders       = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlBordHdrMunic.CanGrow       = false;
            this.xrlBordHdrMunic.CanShrink     = false;
            this.xrlBordHdrMunic.StylePriority.UseForeColor = false;
            this.xrlBordHdrMunic.StylePriority.UseBorders = false;
            this.xrlBordHdrMunic.StylePriority.UseBackColor = false;

            this.lblMunicipio.Name          = "lblMunicipio";
            this.lblMunicipio.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 2.3622F);
            this.lblMunicipio.SizeF         = new System.Drawing.SizeF(194.8819F, 15.748F);
            this.lblMunicipio.Text          = "";
            this.lblMunicipio.Font          = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.lblMunicipio.ForeColor     = System.Drawing.Color.Black;
            this.lblMunicipio.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.lblMunicipio.Borders       = DevExpress.XtraPrinting.BorderSide.None;
            this.lblMunicipio.Multiline     = true;
            this.lblMunicipio.StylePriority.UseFont = false;
            this.lblMunicipio.StylePriority.UseForeColor = false;
            this.lblMunicipio.StylePriority.UseTextAlignment = false;
            this.lblMunicipio.StylePriority.UseBorders = false;
            this.lblMunicipio.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "MunicipioEmitente"));
            this.lblMunicipio.NullValueText = "-";

            this.lblAmbienteCabecalho.Name          = "lblAmbienteCabecalho";
            this.lblAmbienteCabecalho.LocationFloat = new DevExpress.Utils.PointFloat(612.2047F, 19.685F);
            this.lblAmbienteCabecalho.SizeF         = new System.Drawing.SizeF(194.8819F, 23.622F);
            this.lblAmbienteCabecalho.Text          = "";
            this.lblAmbienteCabecalho.Font          = new System.Drawing.Font("Microsoft Sans Serif", 6F, System.Drawing.FontStyle.Regular);
            this.lblAmbienteCabecalho.ForeColor     = System.Drawing.Color.Black;
            this.lblAmbienteCabecalho.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.lblAmbienteCabecalho.Borders       = DevExpress.XtraPrinting.BorderSide.None;
            this.lblAmbienteCabecalho.Multiline     = true;
            this.lblAmbienteCabecalho.StylePriority.UseFont = false;
            this.lblAmbienteCabecalho.StylePriority.UseForeColor = false;
            this.lblAmbienteCabecalho.StylePriority.UseTextAlignment = false;
            this.lblAmbienteCabecalho.StylePriority.UseBorders = false;
            this.lblAmbienteCabecalho.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "AmbienteCabecalho"));
            this.lblAmbienteCabecalho.NullValueText = "-";

            // CHAVE ACESSO
            this.xrlHdr_ChaveAcesso.Name          = "xrlHdr_ChaveAcesso";
            this.xrlHdr_ChaveAcesso.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 52.7559F);
            this.xrlHdr_ChaveAcesso.SizeF         = new System.Drawing.SizeF(600.3937F, 10.2362F);
            this.xrlHdr_ChaveAcesso.Text          = "CHAVE DE ACESSO DA NFS-E";
            this.xrlHdr_ChaveAcesso.Font          = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_ChaveAcesso.ForeColor     = System.Drawing.Color.Black;
            this.xrlHdr_ChaveAcesso.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_ChaveAcesso.Borders       = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_ChaveAcesso.Padding       = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_ChaveAcesso.CanGrow       = false;
            this.xrlHdr_ChaveAcesso.CanShrink     = false;
            this.xrlHdr_ChaveAcesso.StylePriority.UseFont = false;
            this.xrlHdr_ChaveAcesso.StylePriority.UseForeColor = false;
            this.xrlHdr_ChaveAcesso.StylePriority.UseTextAlignment = false;
            this.xrlHdr_ChaveAcesso.StylePriority.UseBorders = false;
            this.xrlHdr_ChaveAcesso.StylePriority.UsePadding = false;

            this.valChaveAcesso.Name          = "valChaveAcesso";
            this.valChaveAcesso.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 62.9921F);
            this.valChaveAcesso.SizeF         = new System.Drawing.SizeF(600.3937F, 16.9291F);
            this.valChaveAcesso.Text          = "";
            this.valChaveAcesso.Font          = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valChaveAcesso.ForeColor     = System.Drawing.Color.Black;
            this.valChaveAcesso.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valChaveAcesso.Borders       = DevExpress.XtraPrinting.BorderSide.None;
            this.valChaveAcesso.Padding       = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valChaveAcesso.CanGrow       = false;
            this.valChaveAcesso.CanShrink     = false;
            this.valChaveAcesso.StylePriority.UseFont = false;
            this.valChaveAcesso.StylePriority.UseForeColor = false;
            this.valChaveAcesso.StylePriority.UseTextAlignment = false;
            this.valChaveAcesso.StylePriority.UseBorders = false;
            this.valChaveAcesso.StylePriority.UsePadding = false;
            this.valChaveAcesso.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "ChaveAcesso"));
            this.valChaveAcesso.NullValueText = "-";

            // NUMERO NFSE
            this.xrlHdr_NumeroNFSe.Name          = "xrlHdr_NumeroNFSe";
            this.xrlHdr_NumeroNFSe.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 83.0709F);
            this.xrlHdr_NumeroNFSe.SizeF         = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_NumeroNFSe.Text          = "NÚMERO DA NFS-E";
            this.xrlHdr_NumeroNFSe.Font          = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_NumeroNFSe.ForeColor     = System.Drawing.Color.Black;
            this.xrlHdr_NumeroNFSe.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_NumeroNFSe.Borders       = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_NumeroNFSe.Padding       = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_NumeroNFSe.CanGrow       = false;
            this.xrlHdr_NumeroNFSe.CanShrink     = false;
            this.xrlHdr_NumeroNFSe.StylePriority.UseFont = false;
            this.xrlHdr_NumeroNFSe.StylePriority.UseForeColor = false;
            this.xrlHdr_NumeroNFSe.StylePriority.UseTextAlignment = false;
            this.xrlHdr_NumeroNFSe.StylePriority.UseBorders = false;
            this.xrlHdr_NumeroNFSe.StylePriority.UsePadding = false;

            this.valNumeroNFSe.Name          = "valNumeroNFSe";
            this.valNumeroNFSe.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 93.3071F);
            this.valNumeroNFSe.SizeF         = new System.Drawing.SizeF(194.8819F, 16.1417F);
            this.valNumeroNFSe.Text          = "";
            this.valNumeroNFSe.Font          = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valNumeroNFSe.ForeColor     = System.Drawing.Color.Black;
            this.valNumeroNFSe.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valNumeroNFSe.Borders       = DevExpress.XtraPrinting.BorderSide.None;
            this.valNumeroNFSe.Padding       = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valNumeroNFSe.CanGrow       = false;
            this.valNumeroNFSe.CanShrink     = false;
            this.valNumeroNFSe.StylePriority.UseFont = false;
            this.valNumeroNFSe.StylePriority.UseForeColor = false;
            this.valNumeroNFSe.StylePriority.UseTextAlignment = false;
            this.valNumeroNFSe.StylePriority.UseBorders = false;
            this.valNumeroNFSe.StylePriority.UsePadding = false;
            this.valNumeroNFSe.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "NumeroNFSe"));
            this.valNumeroNFSe.NullValueText = "-";

            // COMPETENCIA NFSE
            this.xrlHdr_CompetenciaNFSe.Name          = "xrlHdr_CompetenciaNFSe";
            this.xrlHdr_CompetenciaNFSe.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 83.0709F);
            this.xrlHdr_CompetenciaNFSe.SizeF         = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_CompetenciaNFSe.Text          = "COMPETÊNCIA DA NFS-E";
            this.xrlHdr_CompetenciaNFSe.Font          = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_CompetenciaNFSe.ForeColor     = System.Drawing.Color.Black;
            this.xrlHdr_CompetenciaNFSe.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_CompetenciaNFSe.Borders       = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_CompetenciaNFSe.Padding       = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_CompetenciaNFSe.CanGrow       = false;
            this.xrlHdr_CompetenciaNFSe.CanShrink     = false;
            this.xrlHdr_CompetenciaNFSe.StylePriority.UseFont = false;
            this.xrlHdr_CompetenciaNFSe.StylePriority.UseForeColor = false;
            this.xrlHdr_CompetenciaNFSe.StylePriority.UseTextAlignment = false;
            this.xrlHdr_CompetenciaNFSe.StylePriority.UseBorders = false;
            this.xrlHdr_CompetenciaNFSe.StylePriority.UsePadding = false;

            this.valCompetenciaNFSe.Name          = "valCompetenciaNFSe";
            this.valCompetenciaNFSe.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 93.3071F);
            this.valCompetenciaNFSe.SizeF         = new System.Drawing.SizeF(194.8819F, 16.1417F);
            this.valCompetenciaNFSe.Text          = "";
            this.valCompetenciaNFSe.Font          = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valCompetenciaNFSe.ForeColor     = System.Drawing.Color.Black;
            this.valCompetenciaNFSe.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valCompetenciaNFSe.Borders       = DevExpress.XtraPrinting.BorderSide.None;
            this.valCompetenciaNFSe.Padding       = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valCompetenciaNFSe.CanGrow       = false;
            this.valCompetenciaNFSe.CanShrink     = false;
            this.valCompetenciaNFSe.StylePriority.UseFont = false;
            this.valCompetenciaNFSe.StylePriority.UseForeColor = false;
            this.valCompetenciaNFSe.StylePriority.UseTextAlignment = false;
            this.valCompetenciaNFSe.StylePriority.UseBorders = false;
            this.valCompetenciaNFSe.StylePriority.UsePadding = false;
            this.valCompetenciaNFSe.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "CompetenciaNFSe"));
            this.valCompetenciaNFSe.NullValueText = "-";

            // DATAHORA EMISSAO NFSE
            this.xrlHdr_DataHoraEmissaoNFSe.Name          = "xrlHdr_DataHoraEmissaoNFSe";
            this.xrlHdr_DataHoraEmissaoNFSe.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 83.0709F);
            this.xrlHdr_DataHoraEmissaoNFSe.SizeF         = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_DataHoraEmissaoNFSe.Text          = "DATA E HORA DA EMISSÃO DA NFS-E";
            this.xrlHdr_DataHoraEmissaoNFSe.Font          = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_DataHoraEmissaoNFSe.ForeColor     = System.Drawing.Color.Black;
            this.xrlHdr_DataHoraEmissaoNFSe.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_DataHoraEmissaoNFSe.Borders       = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_DataHoraEmissaoNFSe.Padding       = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_DataHoraEmissaoNFSe.CanGrow       = false;
            this.xrlHdr_DataHoraEmissaoNFSe.CanShrink     = false;
            this.xrlHdr_DataHoraEmissaoNFSe.StylePriority.UseFont = false;
            this.xrlHdr_DataHoraEmissaoNFSe.StylePriority.UseForeColor = false;
            this.xrlHdr_DataHoraEmissaoNFSe.StylePriority.UseTextAlignment = false;
            this.xrlHdr_DataHoraEmissaoNFSe.StylePriority.UseBorders = false;
            this.xrlHdr_DataHoraEmissaoNFSe.StylePriority.UsePadding = false;

            this.valDataHoraEmissaoNFSe.Name          = "valDataHoraEmissaoNFSe";
            this.valDataHoraEmissaoNFSe.LocationFloat = new DevExpress.Utils.PointFloat(409.4488F, 93.3071F);
            this.valDataHoraEmissaoNFSe.SizeF         = new System.Drawing.SizeF(194.8819F, 16.1417F);
            this.valDataHoraEmissaoNFSe.Text          = "";
            this.valDataHoraEmissaoNFSe.Font          = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valDataHoraEmissaoNFSe.ForeColor     = System.Drawing.Color.Black;
            this.valDataHoraEmissaoNFSe.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valDataHoraEmissaoNFSe.Borders       = DevExpress.XtraPrinting.BorderSide.None;
            this.valDataHoraEmissaoNFSe.Padding       = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valDataHoraEmissaoNFSe.CanGrow       = false;
            this.valDataHoraEmissaoNFSe.CanShrink     = false;
            this.valDataHoraEmissaoNFSe.StylePriority.UseFont = false;
            this.valDataHoraEmissaoNFSe.StylePriority.UseForeColor = false;
            this.valDataHoraEmissaoNFSe.StylePriority.UseTextAlignment = false;
            this.valDataHoraEmissaoNFSe.StylePriority.UseBorders = false;
            this.valDataHoraEmissaoNFSe.StylePriority.UsePadding = false;
            this.valDataHoraEmissaoNFSe.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "DataHoraEmissaoNFSe"));
            this.valDataHoraEmissaoNFSe.NullValueText = "-";

            // NUMERO DPS
            this.xrlHdr_NumeroDPS.Name          = "xrlHdr_NumeroDPS";
            this.xrlHdr_NumeroDPS.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 112.5984F);
            this.xrlHdr_NumeroDPS.SizeF         = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_NumeroDPS.Text          = "NÚMERO DA DPS";
            this.xrlHdr_NumeroDPS.Font          = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_NumeroDPS.ForeColor     = System.Drawing.Color.Black;
            this.xrlHdr_NumeroDPS.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_NumeroDPS.Borders       = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_NumeroDPS.Padding       = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_NumeroDPS.CanGrow       = false;
            this.xrlHdr_NumeroDPS.CanShrink     = false;
            this.xrlHdr_NumeroDPS.StylePriority.UseFont = false;
            this.xrlHdr_NumeroDPS.StylePriority.UseForeColor = false;
            this.xrlHdr_NumeroDPS.StylePriority.UseTextAlignment = false;
            this.xrlHdr_NumeroDPS.StylePriority.UseBorders = false;
            this.xrlHdr_NumeroDPS.StylePriority.UsePadding = false;

            this.valNumeroDPS.Name          = "valNumeroDPS";
            this.valNumeroDPS.LocationFloat = new DevExpress.Utils.PointFloat(3.937F, 122.8346F);
            this.valNumeroDPS.SizeF         = new System.Drawing.SizeF(194.8819F, 16.1417F);
            this.valNumeroDPS.Text          = "";
            this.valNumeroDPS.Font          = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valNumeroDPS.ForeColor     = System.Drawing.Color.Black;
            this.valNumeroDPS.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valNumeroDPS.Borders       = DevExpress.XtraPrinting.BorderSide.None;
            this.valNumeroDPS.Padding       = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valNumeroDPS.CanGrow       = false;
            this.valNumeroDPS.CanShrink     = false;
            this.valNumeroDPS.StylePriority.UseFont = false;
            this.valNumeroDPS.StylePriority.UseForeColor = false;
            this.valNumeroDPS.StylePriority.UseTextAlignment = false;
            this.valNumeroDPS.StylePriority.UseBorders = false;
            this.valNumeroDPS.StylePriority.UsePadding = false;
            this.valNumeroDPS.DataBindings.Add(new DevExpress.XtraReports.UI.XRBinding("Text", null, "NumeroDPS"));
            this.valNumeroDPS.NullValueText = "-";

            // SERIE DPS
            this.xrlHdr_SerieDPS.Name          = "xrlHdr_SerieDPS";
            this.xrlHdr_SerieDPS.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 112.5984F);
            this.xrlHdr_SerieDPS.SizeF         = new System.Drawing.SizeF(194.8819F, 10.2362F);
            this.xrlHdr_SerieDPS.Text          = "SÉRIE DA DPS";
            this.xrlHdr_SerieDPS.Font          = new System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Bold);
            this.xrlHdr_SerieDPS.ForeColor     = System.Drawing.Color.Black;
            this.xrlHdr_SerieDPS.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft;
            this.xrlHdr_SerieDPS.Borders       = DevExpress.XtraPrinting.BorderSide.None;
            this.xrlHdr_SerieDPS.Padding       = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.xrlHdr_SerieDPS.CanGrow       = false;
            this.xrlHdr_SerieDPS.CanShrink     = false;
            this.xrlHdr_SerieDPS.StylePriority.UseFont = false;
            this.xrlHdr_SerieDPS.StylePriority.UseForeColor = false;
            this.xrlHdr_SerieDPS.StylePriority.UseTextAlignment = false;
            this.xrlHdr_SerieDPS.StylePriority.UseBorders = false;
            this.xrlHdr_SerieDPS.StylePriority.UsePadding = false;

            this.valSerieDPS.Name          = "valSerieDPS";
            this.valSerieDPS.LocationFloat = new DevExpress.Utils.PointFloat(206.6929F, 122.8346F);
            this.valSerieDPS.SizeF         = new System.Drawing.SizeF(194.8819F, 16.1417F);
            this.valSerieDPS.Text          = "";
            this.valSerieDPS.Font          = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular);
            this.valSerieDPS.ForeColor     = System.Drawing.Color.Black;
            this.valSerieDPS.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft;
            this.valSerieDPS.Borders       = DevExpress.XtraPrinting.BorderSide.None;
            this.valSerieDPS.Padding       = new DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F);
            this.valSerieDPS.CanGrow       = false;
            this.valSerieDPS.CanShrink     = false;
            this.valSerieDPS.StylePriority.UseFont = false;
            this.valSerieDPS.StylePriority.UseForeColor = false;

            InitializeComponentPart2();
            InitializeComponentPart3();
            InitializeComponentPart4();
            InitializeComponentPart5();
            InitializeComponentPart6();
            InitializeComponentPart7();
            InitializeComponentPart8();
            InitializeComponentPart9();
        }
    }
}
