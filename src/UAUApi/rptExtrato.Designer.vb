Partial Public Class rptExtrato
    Inherits GrapeCity.ActiveReports.SectionReport

    'NOTA: o procedimento a seguir é exigido pelo Projetista de Relatórios
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager("Resources.RelatorioResource", System.Reflection.Assembly.Load("App_GlobalResources"))
        Me.Detalhe = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtDescEmpAtiva = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtParcela = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDtVencimento = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtValorParcela = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDtRecebimento = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPrincipalJuros = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCorrecao = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtMulta = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtJurosPorAtraso = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtAcrescimo = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtOutros = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDescontoPorAntecipacao = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtResiduo = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtCorrecaoPorAtraso = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDescricao = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPrincipalJurosCorrecao = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtPrincipal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtJurosParcela = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDtProrrogacao = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDtCompetencia = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDtDeposito = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CabecalhoPagina = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.LinhaCabecalho1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.LinhaCabecalho2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.imgLogoEmp = New GrapeCity.ActiveReports.SectionReportModel.Picture()
        Me.txtHoras = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label43 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label40 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtDtBase = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.LabelUsu = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtUsuarioRel = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblCabecalho = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtMostrarValAPag = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblMostrarValAPag = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.RodapePagina = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.lblRodape = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtNumeroPagina = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblPagina = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.linhaRodape = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GrpCliente = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Label0 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtCliente = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtVenda = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtDtVenda = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtEmpreend = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Label44 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtEnd = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label45 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtSetor = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label46 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtCidade = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label47 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Field1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label48 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Field2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label17 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label18 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label19 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GFtrCliente = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.lblTotPagas = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtTotalValorParcelaGer = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalCorrecaoGer = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalMultaGer = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalJurosPorAtrasoGer = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalAcrescimoGer = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalDescontoPorAntecipacaoGer = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalResiduoGer = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalCorrecaoPorAtrasoGer = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalOutrosGer = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.txtTotalPrincipalJurosGer = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalPrincipalJurosCorrecaoGer = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.LblCessaoDireito = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtSaldoCessaoDireito = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblTotRec = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblTotGer = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtTotalValorParcelaRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalCorrecaoRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalMultaRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalJurosPorAtrasoRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalAcrescimoRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalDescontoPorAntecipacaoRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalResiduoRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalCorrecaoPorAtrasoRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalOutrosRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalPrincipalJurosRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalPrincipalJurosCorrecaoRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalValorParcelaPagas = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalCorrecaoPagas = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalMultaPagas = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalJurosPorAtrasoPagas = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalAcrescimoPagas = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalDescontoPorAntecipacaoPagas = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalResiduoPagas = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalCorrecaoPorAtrasoPagas = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalOutrosPagas = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalPrincipalJurosPagas = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalPrincipalJurosCorrecaoPagas = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtTotNConf = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtTotARNConf = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line6 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.TXTMENSAGEM = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblRecebidoERecOutros = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtRecebidoERecOutros = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblRecECessaDireitoAReceber = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtRecECessaDireitoAReceber = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalPrincipalPagas = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalPrincipalRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalPrincipalGer = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalJurParcPagas = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalJurParcRec = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTotalJurParcGer = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GrpTitular = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.subTitular = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.GFtrTitular = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GrpProd = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.lblParcela = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblDtVencimento = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblValorParcela = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblDtRecebimento = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblPrincipalJuros = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblCorrecao = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblMulta = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblJurosPorAtraso = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblAcrescimo = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblResiduo = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line4 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lblDescontoPorAntecipacao = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblCorrecaoPorAtraso = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblOutros = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblDescricao = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblPrincipalJurosCorrecao = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.lblPrincipal = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblJurParc = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblDtProrrogacao = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblDtCompetencia = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblDtDeposito = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GFtrProd = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GrpAno = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GFtrAno = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.lblAno = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtAno = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblTotPago = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtTotPago = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lblTotAPagar = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtTotAPagar = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GrpUnidades = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.sbrUnidades = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GFtrUnidades = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GrpCustas = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GFtrCustas = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.subCustas = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.GrpSubParcela = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GFtrSubParcela = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.lblSubTotalParcelas = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtSubTotalParc = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubTotalPrincipal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        CType(Me.txtDescEmpAtiva, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtParcela, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtVencimento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValorParcela, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtRecebimento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrincipalJuros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCorrecao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMulta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJurosPorAtraso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAcrescimo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOutros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescontoPorAntecipacao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtResiduo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCorrecaoPorAtraso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescricao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrincipalJurosCorrecao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrincipal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJurosParcela, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtProrrogacao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtCompetencia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtDeposito, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLogoEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHoras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtBase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelUsu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUsuarioRel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCabecalho, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMostrarValAPag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMostrarValAPag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRodape, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumeroPagina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPagina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCliente, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVenda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDtVenda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmpreend, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSetor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCidade, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotPagas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalValorParcelaGer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalCorrecaoGer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalMultaGer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalJurosPorAtrasoGer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalAcrescimoGer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalDescontoPorAntecipacaoGer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalResiduoGer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalCorrecaoPorAtrasoGer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalOutrosGer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalPrincipalJurosGer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalPrincipalJurosCorrecaoGer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblCessaoDireito, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSaldoCessaoDireito, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotGer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalValorParcelaRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalCorrecaoRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalMultaRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalJurosPorAtrasoRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalAcrescimoRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalDescontoPorAntecipacaoRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalResiduoRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalCorrecaoPorAtrasoRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalOutrosRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalPrincipalJurosRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalPrincipalJurosCorrecaoRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalValorParcelaPagas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalCorrecaoPagas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalMultaPagas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalJurosPorAtrasoPagas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalAcrescimoPagas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalDescontoPorAntecipacaoPagas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalResiduoPagas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalCorrecaoPorAtrasoPagas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalOutrosPagas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalPrincipalJurosPagas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalPrincipalJurosCorrecaoPagas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotNConf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotARNConf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TXTMENSAGEM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRecebidoERecOutros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRecebidoERecOutros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRecECessaDireitoAReceber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRecECessaDireitoAReceber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalPrincipalPagas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalPrincipalRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalPrincipalGer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalJurParcPagas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalJurParcRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalJurParcGer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblParcela, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDtVencimento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblValorParcela, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDtRecebimento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrincipalJuros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorrecao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMulta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblJurosPorAtraso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAcrescimo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblResiduo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDescontoPorAntecipacao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCorrecaoPorAtraso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOutros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDescricao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrincipalJurosCorrecao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrincipal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblJurParc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDtProrrogacao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDtCompetencia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDtDeposito, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAno, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAno, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotPago, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotPago, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotAPagar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotAPagar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSubTotalParcelas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotalParc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubTotalPrincipal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detalhe
        '
        Me.Detalhe.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtParcela, Me.txtDtVencimento, Me.txtValorParcela, Me.txtDtRecebimento, Me.txtPrincipalJuros, Me.txtCorrecao, Me.txtMulta, Me.txtJurosPorAtraso, Me.txtAcrescimo, Me.txtOutros, Me.txtDescontoPorAntecipacao, Me.txtResiduo, Me.txtCorrecaoPorAtraso, Me.txtDescricao, Me.txtPrincipalJurosCorrecao, Me.txtPrincipal, Me.txtJurosParcela, Me.txtDtProrrogacao, Me.txtDtCompetencia, Me.txtDtDeposito})
        Me.Detalhe.Height = 0.15625!
        Me.Detalhe.Name = "Detalhe"
        '
        'txtParcela
        '
        Me.txtParcela.DataField = "Parcela"
        Me.txtParcela.Height = 0.1354167!
        Me.txtParcela.Left = 0.03125!
        Me.txtParcela.Name = "txtParcela"
        Me.txtParcela.Style = "font-size: 6.75pt"
        Me.txtParcela.Text = Nothing
        Me.txtParcela.Top = 0!
        Me.txtParcela.Width = 0.5!
        '
        'txtDtVencimento
        '
        Me.txtDtVencimento.DataField = "DataVencimento"
        Me.txtDtVencimento.Height = 0.1354167!
        Me.txtDtVencimento.Left = 0.9739583!
        Me.txtDtVencimento.Name = "txtDtVencimento"
        Me.txtDtVencimento.Style = "font-size: 6.75pt; text-align: left"
        Me.txtDtVencimento.Text = Nothing
        Me.txtDtVencimento.Top = 0!
        Me.txtDtVencimento.Width = 0.51!
        Me.txtDtVencimento.OutputFormat = resources.GetObject("FormataData")
        '
        'txtValorParcela
        '
        Me.txtValorParcela.DataField = "ValorParcela"
        Me.txtValorParcela.Height = 0.1354167!
        Me.txtValorParcela.Left = 2.74!
        Me.txtValorParcela.Name = "txtValorParcela"
        Me.txtValorParcela.Style = "font-size: 6.75pt; text-align: right"
        Me.txtValorParcela.Text = Nothing
        Me.txtValorParcela.Top = 0!
        Me.txtValorParcela.Width = 0.6000001!
        Me.txtValorParcela.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtDtRecebimento
        '
        Me.txtDtRecebimento.DataField = "DataRecebimento"
        Me.txtDtRecebimento.Height = 0.1354167!
        Me.txtDtRecebimento.Left = 1.515625!
        Me.txtDtRecebimento.Name = "txtDtRecebimento"
        Me.txtDtRecebimento.Style = "font-size: 6.75pt; text-align: left"
        Me.txtDtRecebimento.Text = Nothing
        Me.txtDtRecebimento.Top = 0!
        Me.txtDtRecebimento.Width = 0.51!
        Me.txtDtRecebimento.OutputFormat = resources.GetObject("FormataData")
        '
        'txtPrincipalJuros
        '
        Me.txtPrincipalJuros.DataField = "PrincJur"
        Me.txtPrincipalJuros.Height = 0.1354167!
        Me.txtPrincipalJuros.Left = 4.125!
        Me.txtPrincipalJuros.Name = "txtPrincipalJuros"
        Me.txtPrincipalJuros.Style = "font-size: 6.75pt; text-align: right"
        Me.txtPrincipalJuros.Text = Nothing
        Me.txtPrincipalJuros.Top = 0!
        Me.txtPrincipalJuros.Width = 0.6499999!
        Me.txtPrincipalJuros.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtCorrecao
        '
        Me.txtCorrecao.DataField = "correcao"
        Me.txtCorrecao.Height = 0.1354167!
        Me.txtCorrecao.Left = 4.875!
        Me.txtCorrecao.Name = "txtCorrecao"
        Me.txtCorrecao.Style = "font-size: 6.75pt; text-align: right"
        Me.txtCorrecao.Text = Nothing
        Me.txtCorrecao.Top = 0!
        Me.txtCorrecao.Width = 0.5!
        Me.txtCorrecao.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtMulta
        '
        Me.txtMulta.DataField = "multa"
        Me.txtMulta.Height = 0.1354167!
        Me.txtMulta.Left = 5.1875!
        Me.txtMulta.Name = "txtMulta"
        Me.txtMulta.Style = "font-size: 6.75pt; text-align: right"
        Me.txtMulta.Text = Nothing
        Me.txtMulta.Top = 0!
        Me.txtMulta.Width = 0.45!
        Me.txtMulta.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtJurosPorAtraso
        '
        Me.txtJurosPorAtraso.DataField = "JurosAtraso"
        Me.txtJurosPorAtraso.Height = 0.1354167!
        Me.txtJurosPorAtraso.Left = 5.4375!
        Me.txtJurosPorAtraso.Name = "txtJurosPorAtraso"
        Me.txtJurosPorAtraso.Style = "font-size: 6.75pt; text-align: right"
        Me.txtJurosPorAtraso.Text = Nothing
        Me.txtJurosPorAtraso.Top = 0!
        Me.txtJurosPorAtraso.Width = 0.5!
        Me.txtJurosPorAtraso.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtAcrescimo
        '
        Me.txtAcrescimo.DataField = "acrescimo"
        Me.txtAcrescimo.Height = 0.1354167!
        Me.txtAcrescimo.Left = 5.8125!
        Me.txtAcrescimo.Name = "txtAcrescimo"
        Me.txtAcrescimo.Style = "font-size: 6.75pt; text-align: right"
        Me.txtAcrescimo.Text = Nothing
        Me.txtAcrescimo.Top = 0!
        Me.txtAcrescimo.Width = 0.375!
        Me.txtAcrescimo.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtOutros
        '
        Me.txtOutros.DataField = "outros"
        Me.txtOutros.Height = 0.13125!
        Me.txtOutros.Left = 6.0625!
        Me.txtOutros.Name = "txtOutros"
        Me.txtOutros.Style = "font-size: 6.75pt; text-align: right"
        Me.txtOutros.Text = Nothing
        Me.txtOutros.Top = 0!
        Me.txtOutros.Width = 0.4555559!
        Me.txtOutros.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtDescontoPorAntecipacao
        '
        Me.txtDescontoPorAntecipacao.DataField = "DescontoPorAdiantamento"
        Me.txtDescontoPorAntecipacao.Height = 0.1354167!
        Me.txtDescontoPorAntecipacao.Left = 6.375!
        Me.txtDescontoPorAntecipacao.Name = "txtDescontoPorAntecipacao"
        Me.txtDescontoPorAntecipacao.Style = "font-size: 6.75pt; text-align: right"
        Me.txtDescontoPorAntecipacao.Text = Nothing
        Me.txtDescontoPorAntecipacao.Top = 0!
        Me.txtDescontoPorAntecipacao.Width = 0.5208333!
        Me.txtDescontoPorAntecipacao.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtResiduo
        '
        Me.txtResiduo.DataField = "Residuo"
        Me.txtResiduo.Height = 0.1354167!
        Me.txtResiduo.Left = 6.890625!
        Me.txtResiduo.Name = "txtResiduo"
        Me.txtResiduo.Style = "font-size: 6.75pt; text-align: right"
        Me.txtResiduo.Text = Nothing
        Me.txtResiduo.Top = 0!
        Me.txtResiduo.Width = 0.51!
        Me.txtResiduo.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtCorrecaoPorAtraso
        '
        Me.txtCorrecaoPorAtraso.DataField = "CorrecaoAtraso"
        Me.txtCorrecaoPorAtraso.Height = 0.1354167!
        Me.txtCorrecaoPorAtraso.Left = 7.4875!
        Me.txtCorrecaoPorAtraso.Name = "txtCorrecaoPorAtraso"
        Me.txtCorrecaoPorAtraso.Style = "font-size: 6.75pt; text-align: right"
        Me.txtCorrecaoPorAtraso.Text = Nothing
        Me.txtCorrecaoPorAtraso.Top = 0!
        Me.txtCorrecaoPorAtraso.Width = 0.5!
        Me.txtCorrecaoPorAtraso.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtDescricao
        '
        Me.txtDescricao.DataField = "Descricao"
        Me.txtDescricao.Height = 0.1354167!
        Me.txtDescricao.Left = 0.46875!
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Style = "font-size: 6.75pt; text-align: left"
        Me.txtDescricao.Text = Nothing
        Me.txtDescricao.Top = 0!
        Me.txtDescricao.Width = 0.65625!
        '
        'txtPrincipalJurosCorrecao
        '
        Me.txtPrincipalJurosCorrecao.DataField = "TotalParcela"
        Me.txtPrincipalJurosCorrecao.Height = 0.135!
        Me.txtPrincipalJurosCorrecao.Left = 1.989583!
        Me.txtPrincipalJurosCorrecao.Name = "txtPrincipalJurosCorrecao"
        Me.txtPrincipalJurosCorrecao.Style = "font-size: 6.75pt; text-align: right"
        Me.txtPrincipalJurosCorrecao.Text = Nothing
        Me.txtPrincipalJurosCorrecao.Top = 0!
        Me.txtPrincipalJurosCorrecao.Width = 0.7!
        Me.txtPrincipalJurosCorrecao.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtPrincipal
        '
        Me.txtPrincipal.DataField = "Principal"
        Me.txtPrincipal.Height = 0.135!
        Me.txtPrincipal.Left = 3.375!
        Me.txtPrincipal.Name = "txtPrincipal"
        Me.txtPrincipal.Style = "font-size: 6.75pt; text-align: right"
        Me.txtPrincipal.Text = Nothing
        Me.txtPrincipal.Top = 0!
        Me.txtPrincipal.Width = 0.6499999!
        Me.txtPrincipal.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtJurosParcela
        '
        Me.txtJurosParcela.DataField = "Juros"
        Me.txtJurosParcela.Height = 0.1354167!
        Me.txtJurosParcela.Left = 4.010417!
        Me.txtJurosParcela.Name = "txtJurosParcela"
        Me.txtJurosParcela.Style = "font-size: 6.75pt; text-align: right"
        Me.txtJurosParcela.Text = Nothing
        Me.txtJurosParcela.Top = 0!
        Me.txtJurosParcela.Width = 0.6499999!
        Me.txtJurosParcela.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtDtProrrogacao
        '
        Me.txtDtProrrogacao.DataField = "DataProrrogacao"
        Me.txtDtProrrogacao.Height = 0.1354167!
        Me.txtDtProrrogacao.Left = 1.517!
        Me.txtDtProrrogacao.Name = "txtDtProrrogacao"
        Me.txtDtProrrogacao.Style = "font-size: 6.75pt; text-align: left"
        Me.txtDtProrrogacao.Text = Nothing
        Me.txtDtProrrogacao.Top = 0!
        Me.txtDtProrrogacao.Width = 0.52!
        Me.txtDtProrrogacao.OutputFormat = resources.GetObject("FormataData")
        '
        'txtDtCompetencia
        '
        Me.txtDtCompetencia.DataField = "Competencia"
        Me.txtDtCompetencia.Height = 0.1354167!
        Me.txtDtCompetencia.Left = 0.7920001!
        Me.txtDtCompetencia.Name = "txtDtCompetencia"
        Me.txtDtCompetencia.Style = "font-size: 6.75pt; text-align: left"
        Me.txtDtCompetencia.Text = Nothing
        Me.txtDtCompetencia.Top = 0!
        Me.txtDtCompetencia.Width = 0.52!
        Me.txtDtCompetencia.OutputFormat = resources.GetObject("FormataData")
        '
        'txtDtDeposito
        '
        Me.txtDtDeposito.DataField = "DataDep"
        Me.txtDtDeposito.Height = 0.1354167!
        Me.txtDtDeposito.Left = 1.47!
        Me.txtDtDeposito.Name = "txtDtDeposito"
        Me.txtDtDeposito.Style = "font-size: 6.75pt; text-align: left"
        Me.txtDtDeposito.Text = Nothing
        Me.txtDtDeposito.Top = 0!
        Me.txtDtDeposito.Width = 0.52!
        Me.txtDtDeposito.OutputFormat = resources.GetObject("FormataData")
        '
        'CabecalhoPagina
        '
        Me.CabecalhoPagina.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.LinhaCabecalho1, Me.LinhaCabecalho2, Me.imgLogoEmp, Me.txtDescEmpAtiva, Me.txtHoras, Me.Label43, Me.Label40, Me.txtDtBase, Me.LabelUsu, Me.txtUsuarioRel, Me.lblCabecalho, Me.txtMostrarValAPag, Me.lblMostrarValAPag})
        Me.CabecalhoPagina.Height = 0.8020833!
        Me.CabecalhoPagina.Name = "CabecalhoPagina"
        '
        'LinhaCabecalho1
        '
        Me.LinhaCabecalho1.Height = 0!
        Me.LinhaCabecalho1.Left = 0!
        Me.LinhaCabecalho1.LineWeight = 1.0!
        Me.LinhaCabecalho1.Name = "LinhaCabecalho1"
        Me.LinhaCabecalho1.Top = 0!
        Me.LinhaCabecalho1.Width = 8.04!
        Me.LinhaCabecalho1.X1 = 0!
        Me.LinhaCabecalho1.X2 = 8.04!
        Me.LinhaCabecalho1.Y1 = 0!
        Me.LinhaCabecalho1.Y2 = 0!
        '
        'LinhaCabecalho2
        '
        Me.LinhaCabecalho2.Height = 0!
        Me.LinhaCabecalho2.Left = 0!
        Me.LinhaCabecalho2.LineWeight = 1.0!
        Me.LinhaCabecalho2.Name = "LinhaCabecalho2"
        Me.LinhaCabecalho2.Top = 0.7777779!
        Me.LinhaCabecalho2.Width = 8.04!
        Me.LinhaCabecalho2.X1 = 0!
        Me.LinhaCabecalho2.X2 = 8.04!
        Me.LinhaCabecalho2.Y1 = 0.7777779!
        Me.LinhaCabecalho2.Y2 = 0.7777779!
        '
        'imgLogoEmp
        '
        Me.imgLogoEmp.Height = 0.47!
        Me.imgLogoEmp.HyperLink = Nothing
        Me.imgLogoEmp.ImageData = Nothing
        Me.imgLogoEmp.Left = 0.0625!
        Me.imgLogoEmp.LineColor = System.Drawing.Color.Black
        Me.imgLogoEmp.LineWeight = 1.0!
        Me.imgLogoEmp.Name = "imgLogoEmp"
        Me.imgLogoEmp.PictureAlignment = GrapeCity.ActiveReports.SectionReportModel.PictureAlignment.BottomLeft
        Me.imgLogoEmp.SizeMode = GrapeCity.ActiveReports.SectionReportModel.SizeModes.Zoom
        Me.imgLogoEmp.Top = 0.0625!
        Me.imgLogoEmp.Width = 1.938!
        '
        'txtDescEmpAtiva
        '
        Me.txtDescEmpAtiva.DataField = "DescricaoEmpresa"
        Me.txtDescEmpAtiva.Height = 0.15!
        Me.txtDescEmpAtiva.Left = 1.515625!
        Me.txtDescEmpAtiva.Name = "txtDescEmpAtiva"
        Me.txtDescEmpAtiva.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: left"
        Me.txtDescEmpAtiva.Text = Nothing
        Me.txtDescEmpAtiva.Top = 0.0625!
        Me.txtDescEmpAtiva.Width = 4.03125!
        '
        'txtHoras
        '
        Me.txtHoras.Height = 0.1458333!
        Me.txtHoras.Left = 6.958333!
        Me.txtHoras.Name = "txtHoras"
        Me.txtHoras.RightToLeft = True
        Me.txtHoras.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: right"
        Me.txtHoras.Text = Nothing
        Me.txtHoras.Top = 0.2552083!
        Me.txtHoras.Width = 1.3!
        Me.txtHoras.OutputFormat = resources.GetObject("FormataHorasMinutos")
        '
        'Label43
        '
        Me.Label43.Height = 0.1458333!
        Me.Label43.HyperLink = Nothing
        Me.Label43.Left = 6.0!
        Me.Label43.Name = "Label43"
        Me.Label43.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: right"
        Me.Label43.Text = "Horário:"
        Me.Label43.Top = 0.2552083!
        Me.Label43.Width = 0.6041666!
        '
        'Label40
        '
        Me.Label40.Height = 0.1458333!
        Me.Label40.HyperLink = Nothing
        Me.Label40.Left = 6.052083!
        Me.Label40.Name = "Label40"
        Me.Label40.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: right"
        Me.Label40.Text = "Data:"
        Me.Label40.Top = 0.4010417!
        Me.Label40.Width = 0.4!
        '
        'txtDtBase
        '
        Me.txtDtBase.Height = 0.1458333!
        Me.txtDtBase.Left = 6.958333!
        Me.txtDtBase.Name = "txtDtBase"
        Me.txtDtBase.RightToLeft = True
        Me.txtDtBase.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: right"
        Me.txtDtBase.Text = Nothing
        Me.txtDtBase.Top = 0.4010417!
        Me.txtDtBase.Width = 1.3!
        Me.txtDtBase.OutputFormat = resources.GetObject("FormataData")
        '
        'LabelUsu
        '
        Me.LabelUsu.Height = 0.1458333!
        Me.LabelUsu.HyperLink = Nothing
        Me.LabelUsu.Left = 6.0!
        Me.LabelUsu.Name = "LabelUsu"
        Me.LabelUsu.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: right"
        Me.LabelUsu.Text = "Usuário:"
        Me.LabelUsu.Top = 0.109375!
        Me.LabelUsu.Width = 0.6041666!
        '
        'txtUsuarioRel
        '
        Me.txtUsuarioRel.Height = 0.1458333!
        Me.txtUsuarioRel.Left = 6.7!
        Me.txtUsuarioRel.Name = "txtUsuarioRel"
        Me.txtUsuarioRel.Style = "background-color: rgb(255,255,255); font-size: 8.5pt; text-align: right"
        Me.txtUsuarioRel.Text = "WOWOWOWO"
        Me.txtUsuarioRel.Top = 0.109375!
        Me.txtUsuarioRel.Width = 0.6041666!
        '
        'lblCabecalho
        '
        Me.lblCabecalho.Height = 0.1652778!
        Me.lblCabecalho.HyperLink = Nothing
        Me.lblCabecalho.Left = 2.098958!
        Me.lblCabecalho.Name = "lblCabecalho"
        Me.lblCabecalho.Style = "background-color: White; font-size: 9pt; font-weight: bold; text-align: center"
        Me.lblCabecalho.Text = "DEMONSTRATIVO DE PAGAMENTOS"
        Me.lblCabecalho.Top = 0.1979167!
        Me.lblCabecalho.Width = 3.651042!
        '
        'txtMostrarValAPag
        '
        Me.txtMostrarValAPag.DataField = "DataCalc"
        Me.txtMostrarValAPag.Height = 0.1875!
        Me.txtMostrarValAPag.Left = 2.125!
        Me.txtMostrarValAPag.Name = "txtMostrarValAPag"
        Me.txtMostrarValAPag.RightToLeft = True
        Me.txtMostrarValAPag.Style = "background-color: rgb(255,255,255); color: Red; font-size: 8.5pt; font-weight: bo" &
    "ld; text-align: right"
        Me.txtMostrarValAPag.Text = "DD/MM/AAAA"
        Me.txtMostrarValAPag.Top = 0.57!
        Me.txtMostrarValAPag.Width = 3.625!
        '
        'lblMostrarValAPag
        '
        Me.lblMostrarValAPag.Height = 0.1875!
        Me.lblMostrarValAPag.HyperLink = Nothing
        Me.lblMostrarValAPag.Left = 0.0625!
        Me.lblMostrarValAPag.Name = "lblMostrarValAPag"
        Me.lblMostrarValAPag.Style = "background-color: rgb(255,255,255); color: Red; font-size: 8.5pt; font-weight: bo" &
    "ld; text-align: left"
        Me.lblMostrarValAPag.Text = "Dados a pagar calculados na data:"
        Me.lblMostrarValAPag.Top = 0.5625!
        Me.lblMostrarValAPag.Width = 2.0!
        '
        'RodapePagina
        '
        Me.RodapePagina.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblRodape, Me.txtNumeroPagina, Me.lblPagina, Me.linhaRodape})
        Me.RodapePagina.Height = 0.375!
        Me.RodapePagina.Name = "RodapePagina"
        '
        'lblRodape
        '
        Me.lblRodape.Height = 0.1569444!
        Me.lblRodape.HyperLink = Nothing
        Me.lblRodape.Left = 0.03958333!
        Me.lblRodape.Name = "lblRodape"
        Me.lblRodape.Style = "font-size: 8.5pt; white-space: nowrap"
        Me.lblRodape.Text = "UAU! Software de Automação e Gestão Empresarial"
        Me.lblRodape.Top = 0.1958334!
        Me.lblRodape.Width = 3.267361!
        '
        'txtNumeroPagina
        '
        Me.txtNumeroPagina.Height = 0.1569444!
        Me.txtNumeroPagina.Left = 7.8125!
        Me.txtNumeroPagina.Name = "txtNumeroPagina"
        Me.txtNumeroPagina.Style = "font-size: 8.5pt; text-align: right"
        Me.txtNumeroPagina.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtNumeroPagina.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.PageCount
        Me.txtNumeroPagina.Text = "#"
        Me.txtNumeroPagina.Top = 0.1958334!
        Me.txtNumeroPagina.Width = 0.1965278!
        '
        'lblPagina
        '
        Me.lblPagina.Height = 0.1569444!
        Me.lblPagina.HyperLink = Nothing
        Me.lblPagina.Left = 6.988194!
        Me.lblPagina.Name = "lblPagina"
        Me.lblPagina.Style = "font-size: 8.5pt; white-space: nowrap"
        Me.lblPagina.Text = "Página"
        Me.lblPagina.Top = 0.1958334!
        Me.lblPagina.Width = 0.7875!
        '
        'linhaRodape
        '
        Me.linhaRodape.Height = 0!
        Me.linhaRodape.Left = 0!
        Me.linhaRodape.LineWeight = 1.0!
        Me.linhaRodape.Name = "linhaRodape"
        Me.linhaRodape.Top = 0.1875!
        Me.linhaRodape.Width = 8.04!
        Me.linhaRodape.X1 = 0!
        Me.linhaRodape.X2 = 8.04!
        Me.linhaRodape.Y1 = 0.1875!
        Me.linhaRodape.Y2 = 0.1875!
        '
        'GrpCliente
        '
        Me.GrpCliente.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label0, Me.txtCliente, Me.Label1, Me.txtVenda, Me.Label2, Me.txtDtVenda, Me.Label3, Me.txtEmpreend, Me.Line1, Me.Label44, Me.txtEnd, Me.Label45, Me.txtSetor, Me.Label46, Me.txtCidade, Me.Label47, Me.Field1, Me.Label48, Me.Field2, Me.Label14, Me.Label15, Me.TextBox1, Me.Label16, Me.TextBox2, Me.Label17, Me.TextBox3, Me.Label18, Me.TextBox4, Me.Label19, Me.TextBox5})
        Me.GrpCliente.DataField = "ObraVenda"
        Me.GrpCliente.Height = 1.020833!
        Me.GrpCliente.Name = "GrpCliente"
        '
        'Label0
        '
        Me.Label0.Height = 0.1354167!
        Me.Label0.HyperLink = Nothing
        Me.Label0.Left = 0.03!
        Me.Label0.Name = "Label0"
        Me.Label0.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label0.Text = "Cliente:"
        Me.Label0.Top = 0.3263889!
        Me.Label0.Width = 0.4895833!
        '
        'txtCliente
        '
        Me.txtCliente.DataField = "NomeCliente"
        Me.txtCliente.Height = 0.1354167!
        Me.txtCliente.Left = 0.5416667!
        Me.txtCliente.Name = "txtCliente"
        Me.txtCliente.Style = "font-size: 8.5pt; text-align: justify"
        Me.txtCliente.Text = "Nome do Cliente"
        Me.txtCliente.Top = 0.328125!
        Me.txtCliente.Width = 4.5!
        '
        'Label1
        '
        Me.Label1.Height = 0.1354167!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.03!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label1.Text = "Venda:"
        Me.Label1.Top = 0!
        Me.Label1.Width = 0.4895833!
        '
        'txtVenda
        '
        Me.txtVenda.DataField = "NumVenda"
        Me.txtVenda.Height = 0.1354167!
        Me.txtVenda.Left = 0.5208334!
        Me.txtVenda.Name = "txtVenda"
        Me.txtVenda.Style = "font-size: 8.5pt; text-align: justify"
        Me.txtVenda.Text = "998"
        Me.txtVenda.Top = 0!
        Me.txtVenda.Width = 0.6875!
        '
        'Label2
        '
        Me.Label2.Height = 0.1354167!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.541667!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label2.Text = "Dt. Venda:"
        Me.Label2.Top = 0!
        Me.Label2.Width = 0.6875!
        '
        'txtDtVenda
        '
        Me.txtDtVenda.DataField = "DataVenda"
        Me.txtDtVenda.Height = 0.1354167!
        Me.txtDtVenda.Left = 2.197917!
        Me.txtDtVenda.Name = "txtDtVenda"
        Me.txtDtVenda.Style = "font-size: 8.5pt; text-align: justify"
        Me.txtDtVenda.Text = "01/04/2003"
        Me.txtDtVenda.Top = 0!
        Me.txtDtVenda.Width = 0.8333333!
        Me.txtDtVenda.OutputFormat = resources.GetObject("FormataData")
        '
        'Label3
        '
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.03!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label3.Text = "Empreend.:"
        Me.Label3.Top = 0.15625!
        Me.Label3.Width = 0.6979167!
        '
        'txtEmpreend
        '
        Me.txtEmpreend.DataField = "Obra"
        Me.txtEmpreend.Height = 0.15!
        Me.txtEmpreend.Left = 0.78125!
        Me.txtEmpreend.Name = "txtEmpreend"
        Me.txtEmpreend.Style = "font-size: 8.5pt; text-align: justify"
        Me.txtEmpreend.Text = "RX$ - RESIDENCIAL EXEMPLO"
        Me.txtEmpreend.Top = 0.15625!
        Me.txtEmpreend.Width = 4.03125!
        '
        'Line1
        '
        Me.Line1.Height = 0!
        Me.Line1.Left = 0!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 1.010417!
        Me.Line1.Width = 8.04!
        Me.Line1.X1 = 0!
        Me.Line1.X2 = 8.04!
        Me.Line1.Y1 = 1.010417!
        Me.Line1.Y2 = 1.010417!
        '
        'Label44
        '
        Me.Label44.Height = 0.1354167!
        Me.Label44.HyperLink = Nothing
        Me.Label44.Left = 0.03!
        Me.Label44.Name = "Label44"
        Me.Label44.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label44.Text = "End.:"
        Me.Label44.Top = 0.6319445!
        Me.Label44.Width = 0.4895833!
        '
        'txtEnd
        '
        Me.txtEnd.DataField = "Endereco"
        Me.txtEnd.Height = 0.125!
        Me.txtEnd.Left = 0.5416667!
        Me.txtEnd.Name = "txtEnd"
        Me.txtEnd.Style = "font-size: 8.5pt; text-align: justify"
        Me.txtEnd.Text = "Endereço do cliente"
        Me.txtEnd.Top = 0.6458333!
        Me.txtEnd.Width = 5.0625!
        '
        'Label45
        '
        Me.Label45.Height = 0.1354167!
        Me.Label45.HyperLink = Nothing
        Me.Label45.Left = 5.729167!
        Me.Label45.Name = "Label45"
        Me.Label45.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label45.Text = "Bairro :"
        Me.Label45.Top = 0.65625!
        Me.Label45.Width = 0.5!
        '
        'txtSetor
        '
        Me.txtSetor.DataField = "Setor"
        Me.txtSetor.Height = 0.1354167!
        Me.txtSetor.Left = 6.229167!
        Me.txtSetor.Name = "txtSetor"
        Me.txtSetor.Style = "font-size: 8.5pt; text-align: justify"
        Me.txtSetor.Text = "Setor do cliente"
        Me.txtSetor.Top = 0.65625!
        Me.txtSetor.Width = 1.666667!
        '
        'Label46
        '
        Me.Label46.Height = 0.1354167!
        Me.Label46.HyperLink = Nothing
        Me.Label46.Left = 0.03!
        Me.Label46.Name = "Label46"
        Me.Label46.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label46.Text = "Cidade:"
        Me.Label46.Top = 0.8072917!
        Me.Label46.Width = 0.4895833!
        '
        'txtCidade
        '
        Me.txtCidade.DataField = "Cidade"
        Me.txtCidade.Height = 0.1354167!
        Me.txtCidade.Left = 0.5416667!
        Me.txtCidade.Name = "txtCidade"
        Me.txtCidade.Style = "font-size: 8.5pt; text-align: justify"
        Me.txtCidade.Text = "Cidade"
        Me.txtCidade.Top = 0.8020833!
        Me.txtCidade.Width = 1.8125!
        '
        'Label47
        '
        Me.Label47.Height = 0.1354167!
        Me.Label47.HyperLink = Nothing
        Me.Label47.Left = 2.489583!
        Me.Label47.Name = "Label47"
        Me.Label47.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label47.Text = "UF :"
        Me.Label47.Top = 0.7916667!
        Me.Label47.Width = 0.2916667!
        '
        'Field1
        '
        Me.Field1.DataField = "UF"
        Me.Field1.Height = 0.1354167!
        Me.Field1.Left = 2.786458!
        Me.Field1.Name = "Field1"
        Me.Field1.Style = "font-size: 8.5pt; text-align: justify"
        Me.Field1.Text = "GO"
        Me.Field1.Top = 0.796875!
        Me.Field1.Width = 0.2916667!
        '
        'Label48
        '
        Me.Label48.Height = 0.1354167!
        Me.Label48.HyperLink = Nothing
        Me.Label48.Left = 3.270833!
        Me.Label48.Name = "Label48"
        Me.Label48.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label48.Text = "CEP :"
        Me.Label48.Top = 0.7916667!
        Me.Label48.Width = 0.3958333!
        '
        'Field2
        '
        Me.Field2.DataField = "CEP"
        Me.Field2.Height = 0.1354167!
        Me.Field2.Left = 3.645833!
        Me.Field2.Name = "Field2"
        Me.Field2.Style = "font-size: 8.5pt; text-align: justify"
        Me.Field2.Text = "74000-000"
        Me.Field2.Top = 0.7916667!
        Me.Field2.Width = 0.65625!
        '
        'Label14
        '
        Me.Label14.Height = 0.1354167!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 0.03!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label14.Text = "Fones:"
        Me.Label14.Top = 0.4791667!
        Me.Label14.Width = 0.4895833!
        '
        'Label15
        '
        Me.Label15.Height = 0.135!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 3.25!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label15.Text = "Valor da venda:"
        Me.Label15.Top = 0!
        Me.Label15.Visible = False
        Me.Label15.Width = 0.9375!
        '
        'TextBox1
        '
        Me.TextBox1.DataField = "ValorVenda"
        Me.TextBox1.Height = 0.125!
        Me.TextBox1.Left = 4.197917!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.OutputFormat = "standard"
        Me.TextBox1.Style = "font-size: 8.5pt; text-align: left"
        Me.TextBox1.Top = 0!
        Me.TextBox1.Visible = False
        Me.TextBox1.Width = 0.875!
        '
        'Label16
        '
        Me.Label16.Height = 0.135!
        Me.Label16.HyperLink = Nothing
        Me.Label16.Left = 5.270833!
        Me.Label16.Name = "Label16"
        Me.Label16.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label16.Text = "Status da venda:"
        Me.Label16.Top = 0!
        Me.Label16.Visible = False
        Me.Label16.Width = 1.0!
        '
        'TextBox2
        '
        Me.TextBox2.DataField = "StatusVenda"
        Me.TextBox2.Height = 0.125!
        Me.TextBox2.Left = 6.34375!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "font-size: 8.5pt; text-align: justify"
        Me.TextBox2.Text = "0 - Normal"
        Me.TextBox2.Top = 0!
        Me.TextBox2.Visible = False
        Me.TextBox2.Width = 1.3125!
        '
        'Label17
        '
        Me.Label17.Height = 0.135!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 0.5520833!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label17.Text = "Residencial:"
        Me.Label17.Top = 0.4895833!
        Me.Label17.Width = 0.75!
        '
        'TextBox3
        '
        Me.TextBox3.DataField = "FoneRes"
        Me.TextBox3.Height = 0.125!
        Me.TextBox3.Left = 1.3125!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "font-size: 8.5pt; text-align: justify"
        Me.TextBox3.Text = Nothing
        Me.TextBox3.Top = 0.5!
        Me.TextBox3.Width = 1.0!
        '
        'Label18
        '
        Me.Label18.Height = 0.135!
        Me.Label18.HyperLink = Nothing
        Me.Label18.Left = 2.4375!
        Me.Label18.Name = "Label18"
        Me.Label18.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label18.Text = "Celular:"
        Me.Label18.Top = 0.5!
        Me.Label18.Width = 0.5!
        '
        'TextBox4
        '
        Me.TextBox4.DataField = "FoneCel"
        Me.TextBox4.Height = 0.125!
        Me.TextBox4.Left = 2.96875!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "font-size: 8.5pt; text-align: justify"
        Me.TextBox4.Text = Nothing
        Me.TextBox4.Top = 0.5!
        Me.TextBox4.Width = 1.0!
        '
        'Label19
        '
        Me.Label19.Height = 0.135!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 4.125!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label19.Text = "Comercial:"
        Me.Label19.Top = 0.5!
        Me.Label19.Width = 0.6875!
        '
        'TextBox5
        '
        Me.TextBox5.DataField = "FoneCom"
        Me.TextBox5.Height = 0.125!
        Me.TextBox5.Left = 4.822917!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "font-size: 8.5pt; text-align: justify"
        Me.TextBox5.Text = Nothing
        Me.TextBox5.Top = 0.5!
        Me.TextBox5.Width = 1.0!
        '
        'GFtrCliente
        '
        Me.GFtrCliente.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblTotPagas, Me.txtTotalValorParcelaGer, Me.txtTotalCorrecaoGer, Me.txtTotalMultaGer, Me.txtTotalJurosPorAtrasoGer, Me.txtTotalAcrescimoGer, Me.txtTotalDescontoPorAntecipacaoGer, Me.txtTotalResiduoGer, Me.txtTotalCorrecaoPorAtrasoGer, Me.txtTotalOutrosGer, Me.Line, Me.txtTotalPrincipalJurosGer, Me.txtTotalPrincipalJurosCorrecaoGer, Me.LblCessaoDireito, Me.txtSaldoCessaoDireito, Me.lblTotRec, Me.lblTotGer, Me.txtTotalValorParcelaRec, Me.txtTotalCorrecaoRec, Me.txtTotalMultaRec, Me.txtTotalJurosPorAtrasoRec, Me.txtTotalAcrescimoRec, Me.txtTotalDescontoPorAntecipacaoRec, Me.txtTotalResiduoRec, Me.txtTotalCorrecaoPorAtrasoRec, Me.txtTotalOutrosRec, Me.txtTotalPrincipalJurosRec, Me.txtTotalPrincipalJurosCorrecaoRec, Me.txtTotalValorParcelaPagas, Me.txtTotalCorrecaoPagas, Me.txtTotalMultaPagas, Me.txtTotalJurosPorAtrasoPagas, Me.txtTotalAcrescimoPagas, Me.txtTotalDescontoPorAntecipacaoPagas, Me.txtTotalResiduoPagas, Me.txtTotalCorrecaoPorAtrasoPagas, Me.txtTotalOutrosPagas, Me.txtTotalPrincipalJurosPagas, Me.txtTotalPrincipalJurosCorrecaoPagas, Me.Label12, Me.txtTotNConf, Me.Label13, Me.txtTotARNConf, Me.Line6, Me.TXTMENSAGEM, Me.lblRecebidoERecOutros, Me.txtRecebidoERecOutros, Me.lblRecECessaDireitoAReceber, Me.txtRecECessaDireitoAReceber, Me.txtTotalPrincipalPagas, Me.txtTotalPrincipalRec, Me.txtTotalPrincipalGer, Me.txtTotalJurParcPagas, Me.txtTotalJurParcRec, Me.txtTotalJurParcGer})
        Me.GFtrCliente.Height = 2.104167!
        Me.GFtrCliente.Name = "GFtrCliente"
        '
        'lblTotPagas
        '
        Me.lblTotPagas.Height = 0.125!
        Me.lblTotPagas.HyperLink = Nothing
        Me.lblTotPagas.Left = 0.03125!
        Me.lblTotPagas.Name = "lblTotPagas"
        Me.lblTotPagas.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblTotPagas.Text = "RECEBIDO :"
        Me.lblTotPagas.Top = 0.02083333!
        Me.lblTotPagas.Width = 1.03125!
        '
        'txtTotalValorParcelaGer
        '
        Me.txtTotalValorParcelaGer.DataField = "ValorParcela"
        Me.txtTotalValorParcelaGer.Height = 0.1354167!
        Me.txtTotalValorParcelaGer.Left = 2.74!
        Me.txtTotalValorParcelaGer.Name = "txtTotalValorParcelaGer"
        Me.txtTotalValorParcelaGer.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalValorParcelaGer.SummaryGroup = "GrpCliente"
        Me.txtTotalValorParcelaGer.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalValorParcelaGer.Text = "0,00"
        Me.txtTotalValorParcelaGer.Top = 0.417!
        Me.txtTotalValorParcelaGer.Width = 0.6000001!
        Me.txtTotalValorParcelaGer.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalCorrecaoGer
        '
        Me.txtTotalCorrecaoGer.DataField = "correcao"
        Me.txtTotalCorrecaoGer.Height = 0.1354167!
        Me.txtTotalCorrecaoGer.Left = 4.791667!
        Me.txtTotalCorrecaoGer.Name = "txtTotalCorrecaoGer"
        Me.txtTotalCorrecaoGer.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalCorrecaoGer.SummaryGroup = "GrpCliente"
        Me.txtTotalCorrecaoGer.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalCorrecaoGer.Text = "0,00"
        Me.txtTotalCorrecaoGer.Top = 0.4270833!
        Me.txtTotalCorrecaoGer.Width = 0.5!
        Me.txtTotalCorrecaoGer.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalMultaGer
        '
        Me.txtTotalMultaGer.DataField = "multa"
        Me.txtTotalMultaGer.Height = 0.1354167!
        Me.txtTotalMultaGer.Left = 4.979167!
        Me.txtTotalMultaGer.Name = "txtTotalMultaGer"
        Me.txtTotalMultaGer.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalMultaGer.SummaryGroup = "GrpCliente"
        Me.txtTotalMultaGer.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalMultaGer.Text = "0,00"
        Me.txtTotalMultaGer.Top = 0.4270833!
        Me.txtTotalMultaGer.Width = 0.45!
        Me.txtTotalMultaGer.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalJurosPorAtrasoGer
        '
        Me.txtTotalJurosPorAtrasoGer.DataField = "jurosAtraso"
        Me.txtTotalJurosPorAtrasoGer.Height = 0.1354167!
        Me.txtTotalJurosPorAtrasoGer.Left = 5.5!
        Me.txtTotalJurosPorAtrasoGer.Name = "txtTotalJurosPorAtrasoGer"
        Me.txtTotalJurosPorAtrasoGer.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalJurosPorAtrasoGer.SummaryGroup = "GrpCliente"
        Me.txtTotalJurosPorAtrasoGer.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalJurosPorAtrasoGer.Text = "0,00"
        Me.txtTotalJurosPorAtrasoGer.Top = 0.4166667!
        Me.txtTotalJurosPorAtrasoGer.Width = 0.5!
        Me.txtTotalJurosPorAtrasoGer.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalAcrescimoGer
        '
        Me.txtTotalAcrescimoGer.DataField = "acrescimo"
        Me.txtTotalAcrescimoGer.Height = 0.1354167!
        Me.txtTotalAcrescimoGer.Left = 5.59375!
        Me.txtTotalAcrescimoGer.Name = "txtTotalAcrescimoGer"
        Me.txtTotalAcrescimoGer.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalAcrescimoGer.SummaryGroup = "GrpCliente"
        Me.txtTotalAcrescimoGer.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalAcrescimoGer.Text = "0,00"
        Me.txtTotalAcrescimoGer.Top = 0.4166667!
        Me.txtTotalAcrescimoGer.Width = 0.375!
        Me.txtTotalAcrescimoGer.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalDescontoPorAntecipacaoGer
        '
        Me.txtTotalDescontoPorAntecipacaoGer.DataField = "DescontoPorAdiantamento"
        Me.txtTotalDescontoPorAntecipacaoGer.Height = 0.1354167!
        Me.txtTotalDescontoPorAntecipacaoGer.Left = 6.421875!
        Me.txtTotalDescontoPorAntecipacaoGer.Name = "txtTotalDescontoPorAntecipacaoGer"
        Me.txtTotalDescontoPorAntecipacaoGer.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalDescontoPorAntecipacaoGer.SummaryGroup = "GrpCliente"
        Me.txtTotalDescontoPorAntecipacaoGer.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalDescontoPorAntecipacaoGer.Text = "0,00"
        Me.txtTotalDescontoPorAntecipacaoGer.Top = 0.4166667!
        Me.txtTotalDescontoPorAntecipacaoGer.Width = 0.5208333!
        Me.txtTotalDescontoPorAntecipacaoGer.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalResiduoGer
        '
        Me.txtTotalResiduoGer.DataField = "Residuo"
        Me.txtTotalResiduoGer.Height = 0.1354167!
        Me.txtTotalResiduoGer.Left = 6.9635!
        Me.txtTotalResiduoGer.Name = "txtTotalResiduoGer"
        Me.txtTotalResiduoGer.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalResiduoGer.SummaryGroup = "GrpCliente"
        Me.txtTotalResiduoGer.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalResiduoGer.Text = "0,00"
        Me.txtTotalResiduoGer.Top = 0.4166667!
        Me.txtTotalResiduoGer.Width = 0.51!
        Me.txtTotalResiduoGer.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalCorrecaoPorAtrasoGer
        '
        Me.txtTotalCorrecaoPorAtrasoGer.DataField = "CorrecaoAtraso"
        Me.txtTotalCorrecaoPorAtrasoGer.Height = 0.1354167!
        Me.txtTotalCorrecaoPorAtrasoGer.Left = 7.4875!
        Me.txtTotalCorrecaoPorAtrasoGer.Name = "txtTotalCorrecaoPorAtrasoGer"
        Me.txtTotalCorrecaoPorAtrasoGer.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalCorrecaoPorAtrasoGer.SummaryGroup = "GrpCliente"
        Me.txtTotalCorrecaoPorAtrasoGer.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalCorrecaoPorAtrasoGer.Text = "0,00"
        Me.txtTotalCorrecaoPorAtrasoGer.Top = 0.4166667!
        Me.txtTotalCorrecaoPorAtrasoGer.Width = 0.5!
        Me.txtTotalCorrecaoPorAtrasoGer.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalOutrosGer
        '
        Me.txtTotalOutrosGer.DataField = "outros"
        Me.txtTotalOutrosGer.Height = 0.13125!
        Me.txtTotalOutrosGer.Left = 5.9375!
        Me.txtTotalOutrosGer.Name = "txtTotalOutrosGer"
        Me.txtTotalOutrosGer.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalOutrosGer.SummaryGroup = "GrpCliente"
        Me.txtTotalOutrosGer.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalOutrosGer.Text = "0,00"
        Me.txtTotalOutrosGer.Top = 0.4166667!
        Me.txtTotalOutrosGer.Width = 0.4555559!
        Me.txtTotalOutrosGer.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'Line
        '
        Me.Line.Height = 0!
        Me.Line.Left = 0!
        Me.Line.LineWeight = 1.0!
        Me.Line.Name = "Line"
        Me.Line.Top = 0!
        Me.Line.Width = 8.04!
        Me.Line.X1 = 0!
        Me.Line.X2 = 8.04!
        Me.Line.Y1 = 0!
        Me.Line.Y2 = 0!
        '
        'txtTotalPrincipalJurosGer
        '
        Me.txtTotalPrincipalJurosGer.DataField = "PrincJur"
        Me.txtTotalPrincipalJurosGer.Height = 0.1354167!
        Me.txtTotalPrincipalJurosGer.Left = 3.380208!
        Me.txtTotalPrincipalJurosGer.Name = "txtTotalPrincipalJurosGer"
        Me.txtTotalPrincipalJurosGer.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalPrincipalJurosGer.SummaryGroup = "GrpCliente"
        Me.txtTotalPrincipalJurosGer.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalPrincipalJurosGer.Text = "0,00"
        Me.txtTotalPrincipalJurosGer.Top = 0.4166667!
        Me.txtTotalPrincipalJurosGer.Width = 0.6499999!
        Me.txtTotalPrincipalJurosGer.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalPrincipalJurosCorrecaoGer
        '
        Me.txtTotalPrincipalJurosCorrecaoGer.DataField = "TotalParcela"
        Me.txtTotalPrincipalJurosCorrecaoGer.Height = 0.135!
        Me.txtTotalPrincipalJurosCorrecaoGer.Left = 2.063!
        Me.txtTotalPrincipalJurosCorrecaoGer.Name = "txtTotalPrincipalJurosCorrecaoGer"
        Me.txtTotalPrincipalJurosCorrecaoGer.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalPrincipalJurosCorrecaoGer.SummaryGroup = "GrpCliente"
        Me.txtTotalPrincipalJurosCorrecaoGer.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalPrincipalJurosCorrecaoGer.Text = "0,00"
        Me.txtTotalPrincipalJurosCorrecaoGer.Top = 0.4168333!
        Me.txtTotalPrincipalJurosCorrecaoGer.Width = 0.7!
        Me.txtTotalPrincipalJurosCorrecaoGer.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'LblCessaoDireito
        '
        Me.LblCessaoDireito.Height = 0.125!
        Me.LblCessaoDireito.HyperLink = Nothing
        Me.LblCessaoDireito.Left = 0.03127!
        Me.LblCessaoDireito.Name = "LblCessaoDireito"
        Me.LblCessaoDireito.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.LblCessaoDireito.Text = "VALOR PAGO POR CLIENTES ANTERIORES:"
        Me.LblCessaoDireito.Top = 1.0625!
        Me.LblCessaoDireito.Width = 2.3125!
        '
        'txtSaldoCessaoDireito
        '
        Me.txtSaldoCessaoDireito.Height = 0.125!
        Me.txtSaldoCessaoDireito.Left = 3.645834!
        Me.txtSaldoCessaoDireito.Name = "txtSaldoCessaoDireito"
        Me.txtSaldoCessaoDireito.Style = "font-size: 6.75pt; text-align: right"
        Me.txtSaldoCessaoDireito.Text = "0,00"
        Me.txtSaldoCessaoDireito.Top = 1.0625!
        Me.txtSaldoCessaoDireito.Width = 0.6875!
        Me.txtSaldoCessaoDireito.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'lblTotRec
        '
        Me.lblTotRec.Height = 0.125!
        Me.lblTotRec.HyperLink = Nothing
        Me.lblTotRec.Left = 0.03125!
        Me.lblTotRec.Name = "lblTotRec"
        Me.lblTotRec.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblTotRec.Text = "RECEBER :"
        Me.lblTotRec.Top = 0.2083333!
        Me.lblTotRec.Width = 1.03125!
        '
        'lblTotGer
        '
        Me.lblTotGer.Height = 0.125!
        Me.lblTotGer.HyperLink = Nothing
        Me.lblTotGer.Left = 0.03125!
        Me.lblTotGer.Name = "lblTotGer"
        Me.lblTotGer.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblTotGer.Text = "GERAL :"
        Me.lblTotGer.Top = 0.3958333!
        Me.lblTotGer.Width = 1.03125!
        '
        'txtTotalValorParcelaRec
        '
        Me.txtTotalValorParcelaRec.DataField = "ValorParcelaRec"
        Me.txtTotalValorParcelaRec.Height = 0.1354167!
        Me.txtTotalValorParcelaRec.Left = 2.74!
        Me.txtTotalValorParcelaRec.Name = "txtTotalValorParcelaRec"
        Me.txtTotalValorParcelaRec.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalValorParcelaRec.SummaryGroup = "GrpCliente"
        Me.txtTotalValorParcelaRec.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalValorParcelaRec.Text = "0,00"
        Me.txtTotalValorParcelaRec.Top = 0.219!
        Me.txtTotalValorParcelaRec.Width = 0.6000001!
        Me.txtTotalValorParcelaRec.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalCorrecaoRec
        '
        Me.txtTotalCorrecaoRec.DataField = "TotCorrecaoRec"
        Me.txtTotalCorrecaoRec.Height = 0.1354167!
        Me.txtTotalCorrecaoRec.Left = 4.791667!
        Me.txtTotalCorrecaoRec.Name = "txtTotalCorrecaoRec"
        Me.txtTotalCorrecaoRec.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalCorrecaoRec.SummaryGroup = "GrpCliente"
        Me.txtTotalCorrecaoRec.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalCorrecaoRec.Text = "0,00"
        Me.txtTotalCorrecaoRec.Top = 0.21875!
        Me.txtTotalCorrecaoRec.Width = 0.5!
        Me.txtTotalCorrecaoRec.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalMultaRec
        '
        Me.txtTotalMultaRec.DataField = "TotMultaRec"
        Me.txtTotalMultaRec.Height = 0.1354167!
        Me.txtTotalMultaRec.Left = 4.979167!
        Me.txtTotalMultaRec.Name = "txtTotalMultaRec"
        Me.txtTotalMultaRec.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalMultaRec.SummaryGroup = "GrpCliente"
        Me.txtTotalMultaRec.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalMultaRec.Text = "0,00"
        Me.txtTotalMultaRec.Top = 0.21875!
        Me.txtTotalMultaRec.Width = 0.45!
        Me.txtTotalMultaRec.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalJurosPorAtrasoRec
        '
        Me.txtTotalJurosPorAtrasoRec.DataField = "TotJurosRec"
        Me.txtTotalJurosPorAtrasoRec.Height = 0.1354167!
        Me.txtTotalJurosPorAtrasoRec.Left = 5.5!
        Me.txtTotalJurosPorAtrasoRec.Name = "txtTotalJurosPorAtrasoRec"
        Me.txtTotalJurosPorAtrasoRec.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalJurosPorAtrasoRec.SummaryGroup = "GrpCliente"
        Me.txtTotalJurosPorAtrasoRec.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalJurosPorAtrasoRec.Text = "0,00"
        Me.txtTotalJurosPorAtrasoRec.Top = 0.21875!
        Me.txtTotalJurosPorAtrasoRec.Width = 0.5!
        Me.txtTotalJurosPorAtrasoRec.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalAcrescimoRec
        '
        Me.txtTotalAcrescimoRec.DataField = "TotAcrescRec"
        Me.txtTotalAcrescimoRec.Height = 0.1354167!
        Me.txtTotalAcrescimoRec.Left = 5.677083!
        Me.txtTotalAcrescimoRec.Name = "txtTotalAcrescimoRec"
        Me.txtTotalAcrescimoRec.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalAcrescimoRec.SummaryGroup = "GrpCliente"
        Me.txtTotalAcrescimoRec.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalAcrescimoRec.Text = "0,00"
        Me.txtTotalAcrescimoRec.Top = 0.21875!
        Me.txtTotalAcrescimoRec.Width = 0.375!
        Me.txtTotalAcrescimoRec.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalDescontoPorAntecipacaoRec
        '
        Me.txtTotalDescontoPorAntecipacaoRec.DataField = "TotDescRec"
        Me.txtTotalDescontoPorAntecipacaoRec.Height = 0.1354167!
        Me.txtTotalDescontoPorAntecipacaoRec.Left = 6.421875!
        Me.txtTotalDescontoPorAntecipacaoRec.Name = "txtTotalDescontoPorAntecipacaoRec"
        Me.txtTotalDescontoPorAntecipacaoRec.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalDescontoPorAntecipacaoRec.SummaryGroup = "GrpCliente"
        Me.txtTotalDescontoPorAntecipacaoRec.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalDescontoPorAntecipacaoRec.Text = "0,00"
        Me.txtTotalDescontoPorAntecipacaoRec.Top = 0.21875!
        Me.txtTotalDescontoPorAntecipacaoRec.Width = 0.5208333!
        Me.txtTotalDescontoPorAntecipacaoRec.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalResiduoRec
        '
        Me.txtTotalResiduoRec.DataField = "ValorResiduo_RecRec"
        Me.txtTotalResiduoRec.Height = 0.1354167!
        Me.txtTotalResiduoRec.Left = 6.9635!
        Me.txtTotalResiduoRec.Name = "txtTotalResiduoRec"
        Me.txtTotalResiduoRec.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalResiduoRec.SummaryGroup = "GrpCliente"
        Me.txtTotalResiduoRec.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalResiduoRec.Text = "0,00"
        Me.txtTotalResiduoRec.Top = 0.21875!
        Me.txtTotalResiduoRec.Width = 0.51!
        Me.txtTotalResiduoRec.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalCorrecaoPorAtrasoRec
        '
        Me.txtTotalCorrecaoPorAtrasoRec.DataField = "TotCorrAtrRec"
        Me.txtTotalCorrecaoPorAtrasoRec.Height = 0.1354167!
        Me.txtTotalCorrecaoPorAtrasoRec.Left = 7.4875!
        Me.txtTotalCorrecaoPorAtrasoRec.Name = "txtTotalCorrecaoPorAtrasoRec"
        Me.txtTotalCorrecaoPorAtrasoRec.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalCorrecaoPorAtrasoRec.SummaryGroup = "GrpCliente"
        Me.txtTotalCorrecaoPorAtrasoRec.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalCorrecaoPorAtrasoRec.Text = "0,00"
        Me.txtTotalCorrecaoPorAtrasoRec.Top = 0.21875!
        Me.txtTotalCorrecaoPorAtrasoRec.Width = 0.5!
        Me.txtTotalCorrecaoPorAtrasoRec.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalOutrosRec
        '
        Me.txtTotalOutrosRec.DataField = "TotOutrosRec"
        Me.txtTotalOutrosRec.Height = 0.13125!
        Me.txtTotalOutrosRec.Left = 5.9375!
        Me.txtTotalOutrosRec.Name = "txtTotalOutrosRec"
        Me.txtTotalOutrosRec.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalOutrosRec.SummaryGroup = "GrpCliente"
        Me.txtTotalOutrosRec.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalOutrosRec.Text = "0,00"
        Me.txtTotalOutrosRec.Top = 0.21875!
        Me.txtTotalOutrosRec.Width = 0.4555559!
        Me.txtTotalOutrosRec.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalPrincipalJurosRec
        '
        Me.txtTotalPrincipalJurosRec.DataField = "PrincJurRec"
        Me.txtTotalPrincipalJurosRec.Height = 0.1354167!
        Me.txtTotalPrincipalJurosRec.Left = 3.364583!
        Me.txtTotalPrincipalJurosRec.Name = "txtTotalPrincipalJurosRec"
        Me.txtTotalPrincipalJurosRec.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalPrincipalJurosRec.SummaryGroup = "GrpCliente"
        Me.txtTotalPrincipalJurosRec.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalPrincipalJurosRec.Text = "0,00"
        Me.txtTotalPrincipalJurosRec.Top = 0.2083333!
        Me.txtTotalPrincipalJurosRec.Width = 0.6499999!
        Me.txtTotalPrincipalJurosRec.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalPrincipalJurosCorrecaoRec
        '
        Me.txtTotalPrincipalJurosCorrecaoRec.DataField = "TotalParcelaRec"
        Me.txtTotalPrincipalJurosCorrecaoRec.Height = 0.135!
        Me.txtTotalPrincipalJurosCorrecaoRec.Left = 2.063!
        Me.txtTotalPrincipalJurosCorrecaoRec.Name = "txtTotalPrincipalJurosCorrecaoRec"
        Me.txtTotalPrincipalJurosCorrecaoRec.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalPrincipalJurosCorrecaoRec.SummaryGroup = "GrpCliente"
        Me.txtTotalPrincipalJurosCorrecaoRec.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalPrincipalJurosCorrecaoRec.Text = "0,00"
        Me.txtTotalPrincipalJurosCorrecaoRec.Top = 0.2189167!
        Me.txtTotalPrincipalJurosCorrecaoRec.Width = 0.7!
        Me.txtTotalPrincipalJurosCorrecaoRec.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalValorParcelaPagas
        '
        Me.txtTotalValorParcelaPagas.DataField = "ValorParcelaPagas"
        Me.txtTotalValorParcelaPagas.Height = 0.1354167!
        Me.txtTotalValorParcelaPagas.Left = 2.74!
        Me.txtTotalValorParcelaPagas.Name = "txtTotalValorParcelaPagas"
        Me.txtTotalValorParcelaPagas.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalValorParcelaPagas.SummaryGroup = "GrpCliente"
        Me.txtTotalValorParcelaPagas.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalValorParcelaPagas.Text = "0,00"
        Me.txtTotalValorParcelaPagas.Top = 0.021!
        Me.txtTotalValorParcelaPagas.Width = 0.6000001!
        Me.txtTotalValorParcelaPagas.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalCorrecaoPagas
        '
        Me.txtTotalCorrecaoPagas.DataField = "TotCorrecaoPagas"
        Me.txtTotalCorrecaoPagas.Height = 0.1354167!
        Me.txtTotalCorrecaoPagas.Left = 4.75!
        Me.txtTotalCorrecaoPagas.Name = "txtTotalCorrecaoPagas"
        Me.txtTotalCorrecaoPagas.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalCorrecaoPagas.SummaryGroup = "GrpCliente"
        Me.txtTotalCorrecaoPagas.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalCorrecaoPagas.Text = "0,00"
        Me.txtTotalCorrecaoPagas.Top = 0.02083333!
        Me.txtTotalCorrecaoPagas.Width = 0.5!
        Me.txtTotalCorrecaoPagas.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalMultaPagas
        '
        Me.txtTotalMultaPagas.DataField = "TotMultaPagas"
        Me.txtTotalMultaPagas.Height = 0.1354167!
        Me.txtTotalMultaPagas.Left = 4.9375!
        Me.txtTotalMultaPagas.Name = "txtTotalMultaPagas"
        Me.txtTotalMultaPagas.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalMultaPagas.SummaryGroup = "GrpCliente"
        Me.txtTotalMultaPagas.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalMultaPagas.Text = "0,00"
        Me.txtTotalMultaPagas.Top = 0.02083333!
        Me.txtTotalMultaPagas.Width = 0.45!
        Me.txtTotalMultaPagas.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalJurosPorAtrasoPagas
        '
        Me.txtTotalJurosPorAtrasoPagas.DataField = "TotJurosPagas"
        Me.txtTotalJurosPorAtrasoPagas.Height = 0.1354167!
        Me.txtTotalJurosPorAtrasoPagas.Left = 5.5!
        Me.txtTotalJurosPorAtrasoPagas.Name = "txtTotalJurosPorAtrasoPagas"
        Me.txtTotalJurosPorAtrasoPagas.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalJurosPorAtrasoPagas.SummaryGroup = "GrpCliente"
        Me.txtTotalJurosPorAtrasoPagas.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalJurosPorAtrasoPagas.Text = "0,00"
        Me.txtTotalJurosPorAtrasoPagas.Top = 0.02083333!
        Me.txtTotalJurosPorAtrasoPagas.Width = 0.5!
        Me.txtTotalJurosPorAtrasoPagas.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalAcrescimoPagas
        '
        Me.txtTotalAcrescimoPagas.DataField = "TotAcrescPagas"
        Me.txtTotalAcrescimoPagas.Height = 0.1354167!
        Me.txtTotalAcrescimoPagas.Left = 5.59375!
        Me.txtTotalAcrescimoPagas.Name = "txtTotalAcrescimoPagas"
        Me.txtTotalAcrescimoPagas.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalAcrescimoPagas.SummaryGroup = "GrpCliente"
        Me.txtTotalAcrescimoPagas.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalAcrescimoPagas.Text = "0,00"
        Me.txtTotalAcrescimoPagas.Top = 0.02083333!
        Me.txtTotalAcrescimoPagas.Width = 0.375!
        Me.txtTotalAcrescimoPagas.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalDescontoPorAntecipacaoPagas
        '
        Me.txtTotalDescontoPorAntecipacaoPagas.DataField = "TotDescPagas"
        Me.txtTotalDescontoPorAntecipacaoPagas.Height = 0.1354167!
        Me.txtTotalDescontoPorAntecipacaoPagas.Left = 6.421875!
        Me.txtTotalDescontoPorAntecipacaoPagas.Name = "txtTotalDescontoPorAntecipacaoPagas"
        Me.txtTotalDescontoPorAntecipacaoPagas.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalDescontoPorAntecipacaoPagas.SummaryGroup = "GrpCliente"
        Me.txtTotalDescontoPorAntecipacaoPagas.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalDescontoPorAntecipacaoPagas.Text = "0,00"
        Me.txtTotalDescontoPorAntecipacaoPagas.Top = 0.02083333!
        Me.txtTotalDescontoPorAntecipacaoPagas.Width = 0.5208333!
        Me.txtTotalDescontoPorAntecipacaoPagas.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalResiduoPagas
        '
        Me.txtTotalResiduoPagas.DataField = "ValorResiduo_RecPagas"
        Me.txtTotalResiduoPagas.Height = 0.1354167!
        Me.txtTotalResiduoPagas.Left = 6.9635!
        Me.txtTotalResiduoPagas.Name = "txtTotalResiduoPagas"
        Me.txtTotalResiduoPagas.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalResiduoPagas.SummaryGroup = "GrpCliente"
        Me.txtTotalResiduoPagas.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalResiduoPagas.Text = "0,00"
        Me.txtTotalResiduoPagas.Top = 0.02083333!
        Me.txtTotalResiduoPagas.Width = 0.51!
        Me.txtTotalResiduoPagas.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalCorrecaoPorAtrasoPagas
        '
        Me.txtTotalCorrecaoPorAtrasoPagas.DataField = "TotCorrAtrPagas"
        Me.txtTotalCorrecaoPorAtrasoPagas.Height = 0.1354167!
        Me.txtTotalCorrecaoPorAtrasoPagas.Left = 7.4875!
        Me.txtTotalCorrecaoPorAtrasoPagas.Name = "txtTotalCorrecaoPorAtrasoPagas"
        Me.txtTotalCorrecaoPorAtrasoPagas.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalCorrecaoPorAtrasoPagas.SummaryGroup = "GrpCliente"
        Me.txtTotalCorrecaoPorAtrasoPagas.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalCorrecaoPorAtrasoPagas.Text = "0,00"
        Me.txtTotalCorrecaoPorAtrasoPagas.Top = 0.02083333!
        Me.txtTotalCorrecaoPorAtrasoPagas.Width = 0.5!
        Me.txtTotalCorrecaoPorAtrasoPagas.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalOutrosPagas
        '
        Me.txtTotalOutrosPagas.DataField = "TotOutrosPagas"
        Me.txtTotalOutrosPagas.Height = 0.13125!
        Me.txtTotalOutrosPagas.Left = 5.9375!
        Me.txtTotalOutrosPagas.Name = "txtTotalOutrosPagas"
        Me.txtTotalOutrosPagas.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalOutrosPagas.SummaryGroup = "GrpCliente"
        Me.txtTotalOutrosPagas.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalOutrosPagas.Text = "0,00"
        Me.txtTotalOutrosPagas.Top = 0.02083333!
        Me.txtTotalOutrosPagas.Width = 0.4555559!
        Me.txtTotalOutrosPagas.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalPrincipalJurosPagas
        '
        Me.txtTotalPrincipalJurosPagas.DataField = "PrincJurPagas"
        Me.txtTotalPrincipalJurosPagas.Height = 0.1354167!
        Me.txtTotalPrincipalJurosPagas.Left = 3.369791!
        Me.txtTotalPrincipalJurosPagas.Name = "txtTotalPrincipalJurosPagas"
        Me.txtTotalPrincipalJurosPagas.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalPrincipalJurosPagas.SummaryGroup = "GrpCliente"
        Me.txtTotalPrincipalJurosPagas.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalPrincipalJurosPagas.Text = "0,00"
        Me.txtTotalPrincipalJurosPagas.Top = 0.02083333!
        Me.txtTotalPrincipalJurosPagas.Width = 0.6499999!
        Me.txtTotalPrincipalJurosPagas.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalPrincipalJurosCorrecaoPagas
        '
        Me.txtTotalPrincipalJurosCorrecaoPagas.DataField = "TotalParcelaPagas"
        Me.txtTotalPrincipalJurosCorrecaoPagas.Height = 0.135!
        Me.txtTotalPrincipalJurosCorrecaoPagas.Left = 2.063!
        Me.txtTotalPrincipalJurosCorrecaoPagas.Name = "txtTotalPrincipalJurosCorrecaoPagas"
        Me.txtTotalPrincipalJurosCorrecaoPagas.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalPrincipalJurosCorrecaoPagas.SummaryGroup = "GrpCliente"
        Me.txtTotalPrincipalJurosCorrecaoPagas.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalPrincipalJurosCorrecaoPagas.Text = "0,00"
        Me.txtTotalPrincipalJurosCorrecaoPagas.Top = 0.01041667!
        Me.txtTotalPrincipalJurosCorrecaoPagas.Width = 0.75!
        Me.txtTotalPrincipalJurosCorrecaoPagas.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'Label12
        '
        Me.Label12.Height = 0.125!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 0.03127!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-size: 6.75pt; font-weight: bold; ddo-char-set: 0"
        Me.Label12.Text = "RECEBIDO NÃO COMPENSADO:"
        Me.Label12.Top = 0.6875!
        Me.Label12.Width = 1.5625!
        '
        'txtTotNConf
        '
        Me.txtTotNConf.DataField = "ValorRececidoNaoCompensado"
        Me.txtTotNConf.Height = 0.125!
        Me.txtTotNConf.Left = 3.645834!
        Me.txtTotNConf.Name = "txtTotNConf"
        Me.txtTotNConf.Style = "font-size: 7pt; text-align: right"
        Me.txtTotNConf.SummaryGroup = "GrpCliente"
        Me.txtTotNConf.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotNConf.Text = "0,00"
        Me.txtTotNConf.Top = 0.6875!
        Me.txtTotNConf.Width = 0.6875!
        Me.txtTotNConf.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'Label13
        '
        Me.Label13.Height = 0.125!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 0.03127!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-size: 6.75pt; font-weight: bold; ddo-char-set: 0"
        Me.Label13.Text = "RECEBER + REC. NÃO COMPENSADO:"
        Me.Label13.Top = 0.875!
        Me.Label13.Width = 1.8125!
        '
        'txtTotARNConf
        '
        Me.txtTotARNConf.DataField = "TotARNConf"
        Me.txtTotARNConf.Height = 0.125!
        Me.txtTotARNConf.Left = 3.645834!
        Me.txtTotARNConf.Name = "txtTotARNConf"
        Me.txtTotARNConf.Style = "font-size: 7pt; text-align: right"
        Me.txtTotARNConf.SummaryGroup = "GrpCliente"
        Me.txtTotARNConf.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotARNConf.Text = "0,00"
        Me.txtTotARNConf.Top = 0.875!
        Me.txtTotARNConf.Width = 0.6875!
        Me.txtTotARNConf.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'Line6
        '
        Me.Line6.Height = 0!
        Me.Line6.Left = 0!
        Me.Line6.LineWeight = 1.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 0.625!
        Me.Line6.Width = 8.125!
        Me.Line6.X1 = 0!
        Me.Line6.X2 = 8.125!
        Me.Line6.Y1 = 0.625!
        Me.Line6.Y2 = 0.625!
        '
        'TXTMENSAGEM
        '
        Me.TXTMENSAGEM.Height = 0.125!
        Me.TXTMENSAGEM.Left = 0.03127!
        Me.TXTMENSAGEM.Name = "TXTMENSAGEM"
        Me.TXTMENSAGEM.Style = "font-size: 7pt"
        Me.TXTMENSAGEM.Text = Nothing
        Me.TXTMENSAGEM.Top = 1.760417!
        Me.TXTMENSAGEM.Width = 7.9375!
        '
        'lblRecebidoERecOutros
        '
        Me.lblRecebidoERecOutros.Height = 0.125!
        Me.lblRecebidoERecOutros.HyperLink = Nothing
        Me.lblRecebidoERecOutros.Left = 0.03127!
        Me.lblRecebidoERecOutros.Name = "lblRecebidoERecOutros"
        Me.lblRecebidoERecOutros.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblRecebidoERecOutros.Text = "RECEBIDO + PAGO POR CLIENTES ANTERIORES:"
        Me.lblRecebidoERecOutros.Top = 1.25!
        Me.lblRecebidoERecOutros.Width = 2.4375!
        '
        'txtRecebidoERecOutros
        '
        Me.txtRecebidoERecOutros.Height = 0.125!
        Me.txtRecebidoERecOutros.Left = 3.645834!
        Me.txtRecebidoERecOutros.Name = "txtRecebidoERecOutros"
        Me.txtRecebidoERecOutros.Style = "font-size: 6.75pt; text-align: right"
        Me.txtRecebidoERecOutros.Text = "0,00"
        Me.txtRecebidoERecOutros.Top = 1.25!
        Me.txtRecebidoERecOutros.Width = 0.6875!
        Me.txtRecebidoERecOutros.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'lblRecECessaDireitoAReceber
        '
        Me.lblRecECessaDireitoAReceber.Height = 0.125!
        Me.lblRecECessaDireitoAReceber.HyperLink = Nothing
        Me.lblRecECessaDireitoAReceber.Left = 0.03125!
        Me.lblRecECessaDireitoAReceber.Name = "lblRecECessaDireitoAReceber"
        Me.lblRecECessaDireitoAReceber.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblRecECessaDireitoAReceber.Text = "RECEBIDO + PAGO POR CLIENTES ANTERIORES + RECEBER + RESID.:"
        Me.lblRecECessaDireitoAReceber.Top = 1.4375!
        Me.lblRecECessaDireitoAReceber.Width = 4.0625!
        '
        'txtRecECessaDireitoAReceber
        '
        Me.txtRecECessaDireitoAReceber.Height = 0.125!
        Me.txtRecECessaDireitoAReceber.Left = 3.645834!
        Me.txtRecECessaDireitoAReceber.Name = "txtRecECessaDireitoAReceber"
        Me.txtRecECessaDireitoAReceber.Style = "font-size: 6.75pt; text-align: right"
        Me.txtRecECessaDireitoAReceber.Text = "0,00"
        Me.txtRecECessaDireitoAReceber.Top = 1.4375!
        Me.txtRecECessaDireitoAReceber.Width = 0.6875!
        Me.txtRecECessaDireitoAReceber.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalPrincipalPagas
        '
        Me.txtTotalPrincipalPagas.DataField = "TotPrincipalPagas"
        Me.txtTotalPrincipalPagas.Height = 0.1354167!
        Me.txtTotalPrincipalPagas.Left = 4.104167!
        Me.txtTotalPrincipalPagas.Name = "txtTotalPrincipalPagas"
        Me.txtTotalPrincipalPagas.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalPrincipalPagas.SummaryGroup = "GrpCliente"
        Me.txtTotalPrincipalPagas.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalPrincipalPagas.Text = "0,00"
        Me.txtTotalPrincipalPagas.Top = 0.02083333!
        Me.txtTotalPrincipalPagas.Width = 0.6499999!
        Me.txtTotalPrincipalPagas.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalPrincipalRec
        '
        Me.txtTotalPrincipalRec.DataField = "TotPrincipalRec"
        Me.txtTotalPrincipalRec.Height = 0.1354167!
        Me.txtTotalPrincipalRec.Left = 4.114583!
        Me.txtTotalPrincipalRec.Name = "txtTotalPrincipalRec"
        Me.txtTotalPrincipalRec.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalPrincipalRec.SummaryGroup = "GrpCliente"
        Me.txtTotalPrincipalRec.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalPrincipalRec.Text = "0,00"
        Me.txtTotalPrincipalRec.Top = 0.2083333!
        Me.txtTotalPrincipalRec.Width = 0.6499999!
        Me.txtTotalPrincipalRec.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalPrincipalGer
        '
        Me.txtTotalPrincipalGer.DataField = "Principal"
        Me.txtTotalPrincipalGer.Height = 0.1354167!
        Me.txtTotalPrincipalGer.Left = 4.104167!
        Me.txtTotalPrincipalGer.Name = "txtTotalPrincipalGer"
        Me.txtTotalPrincipalGer.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalPrincipalGer.SummaryGroup = "GrpCliente"
        Me.txtTotalPrincipalGer.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalPrincipalGer.Text = "0,00"
        Me.txtTotalPrincipalGer.Top = 0.4166667!
        Me.txtTotalPrincipalGer.Width = 0.6499999!
        Me.txtTotalPrincipalGer.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalJurParcPagas
        '
        Me.txtTotalJurParcPagas.DataField = "TotJurParcPagas"
        Me.txtTotalJurParcPagas.Height = 0.1354167!
        Me.txtTotalJurParcPagas.Left = 3.947917!
        Me.txtTotalJurParcPagas.Name = "txtTotalJurParcPagas"
        Me.txtTotalJurParcPagas.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalJurParcPagas.SummaryGroup = "GrpCliente"
        Me.txtTotalJurParcPagas.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalJurParcPagas.Text = "0,00"
        Me.txtTotalJurParcPagas.Top = 0.02083333!
        Me.txtTotalJurParcPagas.Width = 0.6499999!
        Me.txtTotalJurParcPagas.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalJurParcRec
        '
        Me.txtTotalJurParcRec.DataField = "TotJurParcRec"
        Me.txtTotalJurParcRec.Height = 0.1354167!
        Me.txtTotalJurParcRec.Left = 3.979167!
        Me.txtTotalJurParcRec.Name = "txtTotalJurParcRec"
        Me.txtTotalJurParcRec.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalJurParcRec.SummaryGroup = "GrpCliente"
        Me.txtTotalJurParcRec.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalJurParcRec.Text = "0,00"
        Me.txtTotalJurParcRec.Top = 0.2083333!
        Me.txtTotalJurParcRec.Width = 0.6395832!
        Me.txtTotalJurParcRec.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtTotalJurParcGer
        '
        Me.txtTotalJurParcGer.DataField = "Juros"
        Me.txtTotalJurParcGer.Height = 0.1354167!
        Me.txtTotalJurParcGer.Left = 3.916667!
        Me.txtTotalJurParcGer.Name = "txtTotalJurParcGer"
        Me.txtTotalJurParcGer.Style = "font-size: 7pt; text-align: right"
        Me.txtTotalJurParcGer.SummaryGroup = "GrpCliente"
        Me.txtTotalJurParcGer.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotalJurParcGer.Text = "0,00"
        Me.txtTotalJurParcGer.Top = 0.4166667!
        Me.txtTotalJurParcGer.Width = 0.6499999!
        Me.txtTotalJurParcGer.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'GrpTitular
        '
        Me.GrpTitular.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.subTitular})
        Me.GrpTitular.DataField = "ObraVenda"
        Me.GrpTitular.Height = 0.2187497!
        Me.GrpTitular.Name = "GrpTitular"
        '
        'subTitular
        '
        Me.subTitular.CloseBorder = False
        Me.subTitular.Height = 0.208!
        Me.subTitular.Left = 0.0!
        Me.subTitular.Name = "subTitular"
        Me.subTitular.Report = Nothing
        Me.subTitular.Top = 0.0!
        Me.subTitular.Width = 7.978!
        '
        'GFtrTitular
        '
        Me.GFtrTitular.Height = 0.0!
        Me.GFtrTitular.Name = "GFtrTitular"
        '
        'GrpProd
        '
        Me.GrpProd.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblParcela, Me.lblDtVencimento, Me.lblValorParcela, Me.lblDtRecebimento, Me.lblPrincipalJuros, Me.lblCorrecao, Me.lblMulta, Me.lblJurosPorAtraso, Me.lblAcrescimo, Me.lblResiduo, Me.Line4, Me.lblDescontoPorAntecipacao, Me.lblCorrecaoPorAtraso, Me.lblOutros, Me.lblDescricao, Me.lblPrincipalJurosCorrecao, Me.Line5, Me.lblPrincipal, Me.lblJurParc, Me.lblDtProrrogacao, Me.lblDtCompetencia, Me.lblDtDeposito})
        Me.GrpProd.Height = 0.21875!
        Me.GrpProd.Name = "GrpProd"
        '
        'lblParcela
        '
        Me.lblParcela.Height = 0.1354167!
        Me.lblParcela.HyperLink = Nothing
        Me.lblParcela.Left = 0.03125!
        Me.lblParcela.Name = "lblParcela"
        Me.lblParcela.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblParcela.Text = "Parcela"
        Me.lblParcela.Top = 0.04687496!
        Me.lblParcela.Visible = False
        Me.lblParcela.Width = 0.40062!
        '
        'lblDtVencimento
        '
        Me.lblDtVencimento.Height = 0.1354167!
        Me.lblDtVencimento.HyperLink = Nothing
        Me.lblDtVencimento.Left = 0.9739583!
        Me.lblDtVencimento.Name = "lblDtVencimento"
        Me.lblDtVencimento.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblDtVencimento.Text = "Dt Vencim"
        Me.lblDtVencimento.Top = 0.04687496!
        Me.lblDtVencimento.Visible = False
        Me.lblDtVencimento.Width = 0.51!
        '
        'lblValorParcela
        '
        Me.lblValorParcela.Height = 0.135!
        Me.lblValorParcela.HyperLink = Nothing
        Me.lblValorParcela.Left = 2.75!
        Me.lblValorParcela.Name = "lblValorParcela"
        Me.lblValorParcela.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblValorParcela.Text = "Valor Parc."
        Me.lblValorParcela.Top = 0.04166667!
        Me.lblValorParcela.Visible = False
        Me.lblValorParcela.Width = 0.625!
        '
        'lblDtRecebimento
        '
        Me.lblDtRecebimento.Height = 0.1354167!
        Me.lblDtRecebimento.HyperLink = Nothing
        Me.lblDtRecebimento.Left = 1.515625!
        Me.lblDtRecebimento.Name = "lblDtRecebimento"
        Me.lblDtRecebimento.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblDtRecebimento.Text = "Dt. Receb."
        Me.lblDtRecebimento.Top = 0.04687496!
        Me.lblDtRecebimento.Visible = False
        Me.lblDtRecebimento.Width = 0.51!
        '
        'lblPrincipalJuros
        '
        Me.lblPrincipalJuros.Height = 0.1354167!
        Me.lblPrincipalJuros.HyperLink = Nothing
        Me.lblPrincipalJuros.Left = 4.5625!
        Me.lblPrincipalJuros.Name = "lblPrincipalJuros"
        Me.lblPrincipalJuros.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblPrincipalJuros.Text = "Princ + Juros"
        Me.lblPrincipalJuros.Top = 0.04687496!
        Me.lblPrincipalJuros.Visible = False
        Me.lblPrincipalJuros.Width = 0.6499999!
        '
        'lblCorrecao
        '
        Me.lblCorrecao.Height = 0.1354167!
        Me.lblCorrecao.HyperLink = Nothing
        Me.lblCorrecao.Left = 4.541667!
        Me.lblCorrecao.Name = "lblCorrecao"
        Me.lblCorrecao.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblCorrecao.Text = "Correção"
        Me.lblCorrecao.Top = 0.04166667!
        Me.lblCorrecao.Visible = False
        Me.lblCorrecao.Width = 0.5!
        '
        'lblMulta
        '
        Me.lblMulta.Height = 0.1354167!
        Me.lblMulta.HyperLink = Nothing
        Me.lblMulta.Left = 5.177083!
        Me.lblMulta.Name = "lblMulta"
        Me.lblMulta.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblMulta.Text = "Multa"
        Me.lblMulta.Top = 0.04687496!
        Me.lblMulta.Visible = False
        Me.lblMulta.Width = 0.45!
        '
        'lblJurosPorAtraso
        '
        Me.lblJurosPorAtraso.Height = 0.1354167!
        Me.lblJurosPorAtraso.HyperLink = Nothing
        Me.lblJurosPorAtraso.Left = 5.609375!
        Me.lblJurosPorAtraso.Name = "lblJurosPorAtraso"
        Me.lblJurosPorAtraso.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblJurosPorAtraso.Text = "Juros Atr."
        Me.lblJurosPorAtraso.Top = 0.04687496!
        Me.lblJurosPorAtraso.Visible = False
        Me.lblJurosPorAtraso.Width = 0.5!
        '
        'lblAcrescimo
        '
        Me.lblAcrescimo.Height = 0.1354167!
        Me.lblAcrescimo.HyperLink = Nothing
        Me.lblAcrescimo.Left = 5.927083!
        Me.lblAcrescimo.Name = "lblAcrescimo"
        Me.lblAcrescimo.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblAcrescimo.Text = "Acrés."
        Me.lblAcrescimo.Top = 0.04687496!
        Me.lblAcrescimo.Visible = False
        Me.lblAcrescimo.Width = 0.375!
        '
        'lblResiduo
        '
        Me.lblResiduo.Height = 0.1354167!
        Me.lblResiduo.HyperLink = Nothing
        Me.lblResiduo.Left = 7.119792!
        Me.lblResiduo.Name = "lblResiduo"
        Me.lblResiduo.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblResiduo.Text = "Resíduo"
        Me.lblResiduo.Top = 0.04687496!
        Me.lblResiduo.Visible = False
        Me.lblResiduo.Width = 0.51!
        '
        'Line4
        '
        Me.Line4.Height = 0!
        Me.Line4.Left = 0!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.203125!
        Me.Line4.Width = 8.04!
        Me.Line4.X1 = 0!
        Me.Line4.X2 = 8.04!
        Me.Line4.Y1 = 0.203125!
        Me.Line4.Y2 = 0.203125!
        '
        'lblDescontoPorAntecipacao
        '
        Me.lblDescontoPorAntecipacao.Height = 0.1354167!
        Me.lblDescontoPorAntecipacao.HyperLink = Nothing
        Me.lblDescontoPorAntecipacao.Left = 6.755208!
        Me.lblDescontoPorAntecipacao.Name = "lblDescontoPorAntecipacao"
        Me.lblDescontoPorAntecipacao.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblDescontoPorAntecipacao.Text = "Desc. Ant"
        Me.lblDescontoPorAntecipacao.Top = 0.04687496!
        Me.lblDescontoPorAntecipacao.Visible = False
        Me.lblDescontoPorAntecipacao.Width = 0.5208333!
        '
        'lblCorrecaoPorAtraso
        '
        Me.lblCorrecaoPorAtraso.Height = 0.1354167!
        Me.lblCorrecaoPorAtraso.HyperLink = Nothing
        Me.lblCorrecaoPorAtraso.Left = 7.487501!
        Me.lblCorrecaoPorAtraso.Name = "lblCorrecaoPorAtraso"
        Me.lblCorrecaoPorAtraso.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblCorrecaoPorAtraso.Text = "Corr. Atr."
        Me.lblCorrecaoPorAtraso.Top = 0.04687496!
        Me.lblCorrecaoPorAtraso.Visible = False
        Me.lblCorrecaoPorAtraso.Width = 0.5!
        '
        'lblOutros
        '
        Me.lblOutros.Height = 0.13125!
        Me.lblOutros.HyperLink = Nothing
        Me.lblOutros.Left = 6.270833!
        Me.lblOutros.Name = "lblOutros"
        Me.lblOutros.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblOutros.Text = "Outros"
        Me.lblOutros.Top = 0.04687496!
        Me.lblOutros.Visible = False
        Me.lblOutros.Width = 0.4555559!
        '
        'lblDescricao
        '
        Me.lblDescricao.Height = 0.1354167!
        Me.lblDescricao.HyperLink = Nothing
        Me.lblDescricao.Left = 0.46875!
        Me.lblDescricao.Name = "lblDescricao"
        Me.lblDescricao.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblDescricao.Text = "Descrição"
        Me.lblDescricao.Top = 0.04687496!
        Me.lblDescricao.Visible = False
        Me.lblDescricao.Width = 0.71875!
        '
        'lblPrincipalJurosCorrecao
        '
        Me.lblPrincipalJurosCorrecao.Height = 0.135!
        Me.lblPrincipalJurosCorrecao.HyperLink = Nothing
        Me.lblPrincipalJurosCorrecao.Left = 2.020833!
        Me.lblPrincipalJurosCorrecao.Name = "lblPrincipalJurosCorrecao"
        Me.lblPrincipalJurosCorrecao.Style = "font-size: 7pt; font-weight: bold; text-align: right; ddo-char-set: 1"
        Me.lblPrincipalJurosCorrecao.Text = "Valor da Parc."
        Me.lblPrincipalJurosCorrecao.Top = 0.04166667!
        Me.lblPrincipalJurosCorrecao.Width = 0.7!
        '
        'Line5
        '
        Me.Line5.Height = 0!
        Me.Line5.Left = 0!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0!
        Me.Line5.Width = 8.04!
        Me.Line5.X1 = 0!
        Me.Line5.X2 = 8.04!
        Me.Line5.Y1 = 0!
        Me.Line5.Y2 = 0!
        '
        'lblPrincipal
        '
        Me.lblPrincipal.Height = 0.125!
        Me.lblPrincipal.HyperLink = Nothing
        Me.lblPrincipal.Left = 3.395833!
        Me.lblPrincipal.Name = "lblPrincipal"
        Me.lblPrincipal.RightToLeft = True
        Me.lblPrincipal.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblPrincipal.Text = "Principal"
        Me.lblPrincipal.Top = 0.04166667!
        Me.lblPrincipal.Visible = False
        Me.lblPrincipal.Width = 0.6499999!
        '
        'lblJurParc
        '
        Me.lblJurParc.Height = 0.135!
        Me.lblJurParc.HyperLink = Nothing
        Me.lblJurParc.Left = 3.947917!
        Me.lblJurParc.Name = "lblJurParc"
        Me.lblJurParc.RightToLeft = True
        Me.lblJurParc.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.lblJurParc.Text = "Juros parcela"
        Me.lblJurParc.Top = 0.046875!
        Me.lblJurParc.Visible = False
        Me.lblJurParc.Width = 0.75!
        '
        'lblDtProrrogacao
        '
        Me.lblDtProrrogacao.Height = 0.1354167!
        Me.lblDtProrrogacao.HyperLink = Nothing
        Me.lblDtProrrogacao.Left = 1.074!
        Me.lblDtProrrogacao.Name = "lblDtProrrogacao"
        Me.lblDtProrrogacao.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblDtProrrogacao.Text = "Dt Prorrog"
        Me.lblDtProrrogacao.Top = 0.047!
        Me.lblDtProrrogacao.Visible = False
        Me.lblDtProrrogacao.Width = 0.52!
        '
        'lblDtCompetencia
        '
        Me.lblDtCompetencia.Height = 0.1354167!
        Me.lblDtCompetencia.HyperLink = Nothing
        Me.lblDtCompetencia.Left = 1.074!
        Me.lblDtCompetencia.Name = "lblDtCompetencia"
        Me.lblDtCompetencia.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblDtCompetencia.Text = "Competencia"
        Me.lblDtCompetencia.Top = 0.041!
        Me.lblDtCompetencia.Visible = False
        Me.lblDtCompetencia.Width = 0.52!
        '
        'lblDtDeposito
        '
        Me.lblDtDeposito.Height = 0.1354167!
        Me.lblDtDeposito.HyperLink = Nothing
        Me.lblDtDeposito.Left = 1.48!
        Me.lblDtDeposito.Name = "lblDtDeposito"
        Me.lblDtDeposito.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.lblDtDeposito.Text = "Dt. Depós."
        Me.lblDtDeposito.Top = 0.047!
        Me.lblDtDeposito.Visible = False
        Me.lblDtDeposito.Width = 0.51!
        '
        'GFtrProd
        '
        Me.GFtrProd.Height = 0!
        Me.GFtrProd.Name = "GFtrProd"
        '
        'GrpAno
        '
        Me.GrpAno.DataField = "TotAno"
        Me.GrpAno.Height = 0!
        Me.GrpAno.Name = "GrpAno"
        Me.GrpAno.Visible = False
        '
        'GFtrAno
        '
        Me.GFtrAno.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblAno, Me.txtAno, Me.lblTotPago, Me.txtTotPago, Me.lblTotAPagar, Me.txtTotAPagar, Me.Line2})
        Me.GFtrAno.Height = 0.1666667!
        Me.GFtrAno.Name = "GFtrAno"
        Me.GFtrAno.Visible = False
        '
        'lblAno
        '
        Me.lblAno.Height = 0.145!
        Me.lblAno.HyperLink = Nothing
        Me.lblAno.Left = 0.031!
        Me.lblAno.Name = "lblAno"
        Me.lblAno.Style = "font-size: 7pt; font-weight: bold; vertical-align: top"
        Me.lblAno.Text = "Ano:"
        Me.lblAno.Top = 0!
        Me.lblAno.Width = 0.3125!
        '
        'txtAno
        '
        Me.txtAno.DataField = "TotAno"
        Me.txtAno.Height = 0.145!
        Me.txtAno.Left = 0.36!
        Me.txtAno.Name = "txtAno"
        Me.txtAno.Style = "font-size: 7pt; font-weight: bold; vertical-align: top"
        Me.txtAno.Text = Nothing
        Me.txtAno.Top = 0!
        Me.txtAno.Width = 0.55!
        '
        'lblTotPago
        '
        Me.lblTotPago.Height = 0.145!
        Me.lblTotPago.HyperLink = Nothing
        Me.lblTotPago.Left = 1.0!
        Me.lblTotPago.Name = "lblTotPago"
        Me.lblTotPago.Style = "font-size: 7pt; font-weight: bold; vertical-align: top"
        Me.lblTotPago.Text = "Total pago:"
        Me.lblTotPago.Top = 0!
        Me.lblTotPago.Width = 0.6499999!
        '
        'txtTotPago
        '
        Me.txtTotPago.DataField = "TotParcelRec"
        Me.txtTotPago.Height = 0.145!
        Me.txtTotPago.Left = 1.65!
        Me.txtTotPago.Name = "txtTotPago"
        Me.txtTotPago.Style = "font-size: 7pt; font-weight: bold; text-align: right; vertical-align: top"
        Me.txtTotPago.SummaryGroup = "GrpAno"
        Me.txtTotPago.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotPago.Text = Nothing
        Me.txtTotPago.Top = 0!
        Me.txtTotPago.Width = 0.76!
        '
        'lblTotAPagar
        '
        Me.lblTotAPagar.Height = 0.125!
        Me.lblTotAPagar.HyperLink = Nothing
        Me.lblTotAPagar.Left = 3.0!
        Me.lblTotAPagar.Name = "lblTotAPagar"
        Me.lblTotAPagar.Style = "font-size: 7pt; font-weight: bold; vertical-align: top"
        Me.lblTotAPagar.Text = "Total a pagar:"
        Me.lblTotAPagar.Top = 0!
        Me.lblTotAPagar.Width = 0.6875!
        '
        'txtTotAPagar
        '
        Me.txtTotAPagar.DataField = "TotParcelARec"
        Me.txtTotAPagar.Height = 0.125!
        Me.txtTotAPagar.Left = 3.697917!
        Me.txtTotAPagar.Name = "txtTotAPagar"
        Me.txtTotAPagar.Style = "font-size: 7pt; font-weight: bold; text-align: right; vertical-align: top"
        Me.txtTotAPagar.SummaryGroup = "GrpAno"
        Me.txtTotAPagar.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtTotAPagar.Text = Nothing
        Me.txtTotAPagar.Top = 0.01041667!
        Me.txtTotAPagar.Width = 0.75!
        '
        'Line2
        '
        Me.Line2.Height = 0!
        Me.Line2.Left = 0!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.145!
        Me.Line2.Width = 8.04!
        Me.Line2.X1 = 0!
        Me.Line2.X2 = 8.04!
        Me.Line2.Y1 = 0.145!
        Me.Line2.Y2 = 0.145!
        '
        'GrpUnidades
        '
        Me.GrpUnidades.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.sbrUnidades, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.Label11, Me.Line3})
        Me.GrpUnidades.Height = 0.4895833!
        Me.GrpUnidades.Name = "GrpUnidades"
        '
        'sbrUnidades
        '
        Me.sbrUnidades.CloseBorder = False
        Me.sbrUnidades.Height = 0.25!
        Me.sbrUnidades.Left = 0.0!
        Me.sbrUnidades.Name = "sbrUnidades"
        Me.sbrUnidades.Report = Nothing
        Me.sbrUnidades.ReportName = ""
        Me.sbrUnidades.Top = 0.1875!
        Me.sbrUnidades.Width = 8.0625!
        '
        'Label4
        '
        Me.Label4.Height = 0.125!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 0.0625!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.Label4.Text = "Prod."
        Me.Label4.Top = 0!
        Me.Label4.Width = 0.375!
        '
        'Label5
        '
        Me.Label5.Height = 0.125!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 0.4375!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.Label5.Text = "Descrição"
        Me.Label5.Top = 0!
        Me.Label5.Width = 2.25!
        '
        'Label6
        '
        Me.Label6.Height = 0.125!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 2.6875!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.Label6.Text = "Person."
        Me.Label6.Top = 0!
        Me.Label6.Width = 0.875!
        '
        'Label7
        '
        Me.Label7.Height = 0.125!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 3.5625!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.Label7.Text = "Qtde"
        Me.Label7.Top = 0!
        Me.Label7.Width = 0.625!
        '
        'Label8
        '
        Me.Label8.Height = 0.125!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 4.1875!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label8.Text = "Preço"
        Me.Label8.Top = 0!
        Me.Label8.Width = 0.875!
        '
        'Label9
        '
        Me.Label9.Height = 0.125!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 5.0625!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label9.Text = "Total Produto"
        Me.Label9.Top = 0!
        Me.Label9.Width = 1.125!
        '
        'Label10
        '
        Me.Label10.Height = 0.125!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 6.1875!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 7pt; font-weight: bold; text-align: right"
        Me.Label10.Text = "Contrato"
        Me.Label10.Top = 0!
        Me.Label10.Width = 0.75!
        '
        'Label11
        '
        Me.Label11.Height = 0.125!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 7.0!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-size: 7pt; font-weight: bold; text-align: left"
        Me.Label11.Text = "Identificador"
        Me.Label11.Top = 0!
        Me.Label11.Width = 1.0!
        '
        'Line3
        '
        Me.Line3.Height = 0!
        Me.Line3.Left = 0!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.125!
        Me.Line3.Width = 8.04!
        Me.Line3.X1 = 0!
        Me.Line3.X2 = 8.04!
        Me.Line3.Y1 = 0.125!
        Me.Line3.Y2 = 0.125!
        '
        'GFtrUnidades
        '
        Me.GFtrUnidades.Height = 0!
        Me.GFtrUnidades.Name = "GFtrUnidades"
        '
        'GrpCustas
        '
        Me.GrpCustas.Height = 0!
        Me.GrpCustas.Name = "GrpCustas"
        '
        'GFtrCustas
        '
        Me.GFtrCustas.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.subCustas})
        Me.GFtrCustas.Height = 0.1354167!
        Me.GFtrCustas.Name = "GFtrCustas"
        '
        'subCustas
        '
        Me.subCustas.CloseBorder = False
        Me.subCustas.Height = 0.2079999!
        Me.subCustas.Left = 0.01!
        Me.subCustas.Name = "subCustas"
        Me.subCustas.Report = Nothing
        Me.subCustas.ReportName = "subCustas"
        Me.subCustas.Top = 0.0!
        Me.subCustas.Width = 7.978!
        '
        'GrpSubParcela
        '
        Me.GrpSubParcela.Height = 0!
        Me.GrpSubParcela.Name = "GrpSubParcela"
        '
        'GFtrSubParcela
        '
        Me.GFtrSubParcela.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblSubTotalParcelas, Me.txtSubTotalParc, Me.txtSubTotalPrincipal})
        Me.GFtrSubParcela.Height = 0.145!
        Me.GFtrSubParcela.Name = "GFtrSubParcela"
        '
        'lblSubTotalParcelas
        '
        Me.lblSubTotalParcelas.Height = 0.125!
        Me.lblSubTotalParcelas.HyperLink = Nothing
        Me.lblSubTotalParcelas.Left = 0.0!
        Me.lblSubTotalParcelas.Name = "lblSubTotalParcelas"
        Me.lblSubTotalParcelas.Style = "font-size: 7pt; font-weight: bold; vertical-align: top"
        Me.lblSubTotalParcelas.Text = "Sub total parcela(s):"
        Me.lblSubTotalParcelas.Top = 0!
        Me.lblSubTotalParcelas.Width = 1.074!
        '
        'txtSubTotalParc
        '
        Me.txtSubTotalParc.DataField = "subTotalParcela"
        Me.txtSubTotalParc.Height = 0.125!
        Me.txtSubTotalParc.Left = 1.187!
        Me.txtSubTotalParc.Name = "txtSubTotalParc"
        Me.txtSubTotalParc.Style = "font-size: 7pt; font-weight: bold; text-align: right; vertical-align: top"
        Me.txtSubTotalParc.SummaryGroup = "GrpSubParcela"
        Me.txtSubTotalParc.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSubTotalParc.Text = Nothing
        Me.txtSubTotalParc.Top = 0!
        Me.txtSubTotalParc.Width = 0.6000001!
        Me.txtSubTotalParc.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'txtSubTotalPrincipal
        '
        Me.txtSubTotalPrincipal.DataField = "subTotalPrincipal"
        Me.txtSubTotalPrincipal.Height = 0.125!
        Me.txtSubTotalPrincipal.Left = 3.6825!
        Me.txtSubTotalPrincipal.Name = "txtSubTotalPrincipal"
        Me.txtSubTotalPrincipal.Style = "font-size: 7pt; font-weight: bold; text-align: right; vertical-align: top"
        Me.txtSubTotalPrincipal.SummaryGroup = "GrpSubParcela"
        Me.txtSubTotalPrincipal.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.txtSubTotalPrincipal.Text = Nothing
        Me.txtSubTotalPrincipal.Top = 0!
        Me.txtSubTotalPrincipal.Width = 0.6499999!
        Me.txtSubTotalPrincipal.OutputFormat = resources.GetObject("FormataValorDuasCasas")
        '
        'rptExtrato
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.9!
        Me.PageSettings.Margins.Left = 0.1!
        Me.PageSettings.Margins.Right = 0!
        Me.PageSettings.Margins.Top = 0.2!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.1!
        Me.PrintWidth = 8.125!
        Me.Sections.Add(Me.CabecalhoPagina)
        Me.Sections.Add(Me.GrpCliente)
        Me.Sections.Add(Me.GrpTitular)
        Me.Sections.Add(Me.GrpUnidades)
        Me.Sections.Add(Me.GrpProd)
        Me.Sections.Add(Me.GrpCustas)
        Me.Sections.Add(Me.GrpSubParcela)
        Me.Sections.Add(Me.GrpAno)
        Me.Sections.Add(Me.Detalhe)
        Me.Sections.Add(Me.GFtrAno)
        Me.Sections.Add(Me.GFtrSubParcela)
        Me.Sections.Add(Me.GFtrCustas)
        Me.Sections.Add(Me.GFtrProd)
        Me.Sections.Add(Me.GFtrUnidades)
        Me.Sections.Add(Me.GFtrTitular)
        Me.Sections.Add(Me.GFtrCliente)
        Me.Sections.Add(Me.RodapePagina)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size:" &
            " 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "He" &
            "ading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtDescEmpAtiva, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtParcela, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtVencimento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValorParcela, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtRecebimento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrincipalJuros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCorrecao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMulta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJurosPorAtraso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAcrescimo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOutros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescontoPorAntecipacao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtResiduo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCorrecaoPorAtraso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescricao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrincipalJurosCorrecao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrincipal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJurosParcela, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtProrrogacao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtCompetencia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtDeposito, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLogoEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHoras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtBase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelUsu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUsuarioRel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCabecalho, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMostrarValAPag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMostrarValAPag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRodape, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumeroPagina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPagina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCliente, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVenda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDtVenda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmpreend, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSetor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCidade, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotPagas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalValorParcelaGer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalCorrecaoGer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalMultaGer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalJurosPorAtrasoGer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalAcrescimoGer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalDescontoPorAntecipacaoGer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalResiduoGer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalCorrecaoPorAtrasoGer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalOutrosGer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalPrincipalJurosGer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalPrincipalJurosCorrecaoGer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblCessaoDireito, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSaldoCessaoDireito, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotGer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalValorParcelaRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalCorrecaoRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalMultaRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalJurosPorAtrasoRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalAcrescimoRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalDescontoPorAntecipacaoRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalResiduoRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalCorrecaoPorAtrasoRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalOutrosRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalPrincipalJurosRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalPrincipalJurosCorrecaoRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalValorParcelaPagas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalCorrecaoPagas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalMultaPagas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalJurosPorAtrasoPagas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalAcrescimoPagas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalDescontoPorAntecipacaoPagas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalResiduoPagas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalCorrecaoPorAtrasoPagas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalOutrosPagas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalPrincipalJurosPagas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalPrincipalJurosCorrecaoPagas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotNConf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotARNConf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TXTMENSAGEM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRecebidoERecOutros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRecebidoERecOutros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRecECessaDireitoAReceber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRecECessaDireitoAReceber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalPrincipalPagas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalPrincipalRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalPrincipalGer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalJurParcPagas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalJurParcRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalJurParcGer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblParcela, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDtVencimento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblValorParcela, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDtRecebimento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrincipalJuros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorrecao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMulta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblJurosPorAtraso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAcrescimo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblResiduo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDescontoPorAntecipacao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorrecaoPorAtraso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOutros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDescricao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrincipalJurosCorrecao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrincipal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblJurParc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDtProrrogacao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDtCompetencia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDtDeposito, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAno, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAno, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotPago, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotPago, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotAPagar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotAPagar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSubTotalParcelas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotalParc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubTotalPrincipal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
