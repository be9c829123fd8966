-- Tables of the product database, as the table classes of this part declare them
-- (QuerySource, Parameters, GetPrimaryKeyFields, GetIdentityField). Loaded by the SQL Server stand-in at its start.

CREATE TABLE [ApuracaoIRPJCSLLPagamento] (
    [NumAic_aicp] INT,
    [Tipo_aicp] TINYINT,
    [EmpresaProc_aicp] SMALLINT,
    [ObraProc_aicp] VARCHAR(5),
    [NumProc_aicp] INT,
    PRIMARY KEY ([EmpresaProc_aicp], [NumProc_aicp], [ObraProc_aicp])
);
CREATE TABLE [EntSaiEmpAplicPropostaRecebePgto] (
    [Empresa_es] SMALLINT,
    [Banco_es] SMALLINT,
    [Conta_es] VARCHAR(20),
    [Num_es] INT,
    [EntSai_es] TINYINT,
    [Num_prpg] BIGINT,
    PRIMARY KEY ([Banco_es], [Conta_es], [Empresa_es], [EntSai_es], [Num_es], [Num_prpg])
);
CREATE TABLE [CCorrentePagamentoEletronico] (
    [Empresa_ccpe] SMALLINT,
    [Banco_ccpe] SMALLINT,
    [Conta_ccpe] VARCHAR(20),
    [Numero_ccpe] INT,
    PRIMARY KEY ([Banco_ccpe], [Conta_ccpe], [Empresa_ccpe], [Numero_ccpe])
);
CREATE TABLE [CapRhHistorico] (
    [NumCapRH_CapRhHist] INT,
    [DataFolha_CapRhHist] DATETIME,
    [CodSind_CapRhHist] INT,
    [UsrAlt_CapRhHist] VARCHAR(8),
    [DataAlt_CapRhHist] DATETIME,
    PRIMARY KEY ([DataFolha_CapRhHist], [NumCapRH_CapRhHist])
);
CREATE TABLE [CodigoServicoFiscalCNAE] (
    [NumCsf_csfc] INT,
    [CodigoAec_csfc] VARCHAR(8),
    [PorcBaseCalculoINSS_csfc] NUMERIC(18,6),
    [PorcINSS_csfc] NUMERIC(18,6),
    [DeduzirNfINSS_csfc] BIT,
    [ReterINSSMenorQueMinimo_csfc] BIT,
    [PorcBaseCalculoINSSAdicional_csfc] NUMERIC(18,6),
    [PorcINSSAdicional_csfc] NUMERIC(18,6),
    [DeduzirNfINSSAdicional_csfc] BIT,
    [TipoINSSAdicional_csfc] TINYINT,
    PRIMARY KEY ([CodigoAec_csfc], [NumCsf_csfc])
);
CREATE TABLE [CodigoServicoFiscalPrefeitura] (
    [NumCsf_csfp] INT,
    [NumCid_csfp] INT,
    [PorcBaseCalculoISS_csfp] NUMERIC(18,6),
    [PorcISS_csfp] NUMERIC(18,6),
    [DeduzirNfISS_csfp] BIT,
    [CodServico_csfp] VARCHAR(10),
    [CodTributacaoMunicipio_csfp] VARCHAR(20),
    [NaturezaOperacao_csfp] VARCHAR(60),
    [RegimeEspecialTributacao_csfp] VARCHAR(2),
    [ReterISSNoMunicipio_csfp] BIT,
    [Num_csfp] INT IDENTITY(1,1),
    [CarregarCEIDaObra_csfp] BIT,
    PRIMARY KEY ([Num_csfp])
);
CREATE TABLE [VwContab_DecimoTerceiroRubrica] (
    [Liquido] INT,
    [EmpresaLot] SMALLINT,
    [EmpresaContab] SMALLINT,
    [EmpresaPagamento] SMALLINT,
    [EmpresaProc] SMALLINT,
    [ObraLot] VARCHAR(5),
    [ObraContab] VARCHAR(5),
    [ObraPagamento] VARCHAR(5),
    [ObraProc] VARCHAR(5),
    [DataFolha] DATETIME,
    [TipoFolha] VARCHAR(15),
    [Valor] NUMERIC(38,6),
    [Valor_Pag] NUMERIC(38,6),
    [CAP] VARCHAR(30),
    [Tipo_PD] VARCHAR(1),
    [Retencao_PD] BIT,
    [CodProvDesc] SMALLINT,
    [NumProc] INT,
    [NumProcPDC] INT,
    [Cod_pes] INT,
    [Nome_pes] VARCHAR(150),
    [Reintegrado] TINYINT,
    [Tipo] VARCHAR(54),
    [Ord] INT,
    [DescCap] VARCHAR(50),
    [DataPgto] DATETIME,
    [NumCapRH] INT,
    [NumResFer] INT,
    [DataAnoAqFerias] DATETIME,
    [DataRetorno] DATETIME,
    [NumReintegracao] INT,
    [DataRescisao] DATETIME,
    [ContabilizaPagadora_CapEmp] BIT,
    [Tipo_RatRes] INT,
    [Complementar_Res] INT
);
CREATE TABLE [GraficoParametro] (
    [Parametro_gfp] VARCHAR(50),
    [NumEtc_gfp] INT,
    [NumCons_gfp] INT,
    [NumEcg_gfp] INT,
    [Tipo_gfp] TINYINT,
    [Descr_gfp] VARCHAR(250),
    [ValorDef_gfp] NTEXT,
    [IntExtCons_gfp] TINYINT,
    [IntExtEstrut_gfp] TINYINT,
    [ConsParam_gfp] TINYINT,
    [Restrito_gfp] BIT,
    [MultiSelecao_gfp] BIT,
    PRIMARY KEY ([IntExtCons_gfp], [IntExtEstrut_gfp], [NumCons_gfp], [NumEcg_gfp], [NumEtc_gfp], [Parametro_gfp])
);
CREATE TABLE [ComprasSI] (
    [Sequencia_csi] INT,
    [Empresa_csi] SMALLINT,
    [Obra_csi] VARCHAR(5),
    [Ins_csi] VARCHAR(10),
    [PlMes_csi] DATETIME,
    [DataPedido_csi] DATETIME,
    [DataOrdCompra_csi] DATETIME,
    [DataEntrega_csi] DATETIME,
    [DataAplic_csi] DATETIME,
    [Valor_csi] NUMERIC(18,6),
    PRIMARY KEY ([Empresa_csi], [Ins_csi], [Obra_csi], [PlMes_csi], [Sequencia_csi])
);
CREATE TABLE [ConfigGerais] (
    [Item_cfg] VARCHAR(20),
    [Configuracao_cfg] VARCHAR(50),
    [Valor_cfg] VARCHAR(255),
    PRIMARY KEY ([Configuracao_cfg], [Item_cfg])
);
CREATE TABLE [ConfigSPEDPisCofinsDemonstrativoParte] (
    [NumCspc_cdemp] INT,
    [CodigoDem_cdemp] INT,
    [Parte_cdemp] INT,
    [TipoDemonstrativo_cdemp] TINYINT,
    [UsrCad_cdemp] VARCHAR(8),
    [DataCad_cdemp] DATETIME,
    [TipoLancamento_cdemp] TINYINT,
    PRIMARY KEY ([CodigoDem_cdemp], [NumCspc_cdemp], [Parte_cdemp])
);
CREATE TABLE [ConfigSpedPisCofinsTrasfBco] (
    [NumCspc_csptb] INT,
    [CAP_csptb] VARCHAR(30),
    [TipoReceita_csptb] TINYINT,
    [DataCad_csptb] DATETIME,
    [UsrCad_csptb] VARCHAR(8),
    PRIMARY KEY ([CAP_csptb], [NumCspc_csptb])
);
CREATE TABLE [ConfigUsuariosEmpresa] (
    [CodEmp_cfg] SMALLINT,
    [Usuario_cfg] VARCHAR(8),
    [Configuracao_cfg] VARCHAR(50),
    [Valor_cfg] VARCHAR(100),
    PRIMARY KEY ([CodEmp_cfg], [Configuracao_cfg], [Usuario_cfg])
);
CREATE TABLE [ContratoSocialSocioEmpresa] (
    [Empresa_csse] SMALLINT,
    [EmpresaSocia_csse] SMALLINT,
    [PorcCota_csse] NUMERIC(18,15),
    [ValCota_csse] NUMERIC(18,6),
    [VinculoSocietario_csse] SMALLINT,
    [Cap_csse] VARCHAR(30),
    [PorcCotaVotante_csse] NUMERIC(18,15),
    [TipoRelacionamentoSocietario_csse] SMALLINT,
    [Obra_csse] VARCHAR(5),
    [QualificacaoPesSped_csse] VARCHAR(5),
    [ObraInsumo_csse] VARCHAR(5),
    [ItemProcesso_csse] VARCHAR(10),
    [InsumoPlanejado_csse] VARCHAR(10),
    [Item_csse] VARCHAR(20),
    [Comp_csse] VARCHAR(20),
    [CodPesRepLegal_csse] INT,
    [Produto_csse] INT,
    [Contrato_csse] INT,
    PRIMARY KEY ([EmpresaSocia_csse], [Empresa_csse])
);
CREATE TABLE [ControleNormas] (
    [Num_ContNorma] INT IDENTITY(1,1),
    [Codigo_ContNorma] VARCHAR(20),
    [Versao_ContNorma] VARCHAR(10),
    [Titulo_ContNorma] VARCHAR(255),
    [Descri_ContNorma] VARCHAR(255),
    [Origem_ContNorma] VARCHAR(50),
    [Status_ContNorma] TINYINT,
    [UsrCad_ContNorma] VARCHAR(8),
    [DtCad_ContNorma] DATETIME,
    [UsrAlt_ContNorma] VARCHAR(8),
    [DtAlt_ContNorma] DATETIME,
    [Anexos_ContNorma] TINYINT,
    PRIMARY KEY ([Num_ContNorma])
);
CREATE TABLE [CotacaoGeral] (
    [Num_CotG] INT IDENTITY(1,1),
    [Descricao_CotG] VARCHAR(100),
    [UsrCad_CotG] VARCHAR(8),
    [DataCad_CotG] DATETIME,
    [CasaDecQtde_CotG] TINYINT,
    [CasaDecPreco_CotG] TINYINT,
    PRIMARY KEY ([Num_CotG])
);
CREATE TABLE [DadosProcEstornoCusto] (
    [NumCont_dest] INT IDENTITY(1,1),
    [Empresa_dest] SMALLINT,
    [Obra_dest] VARCHAR(5),
    [CodForn_dest] INT,
    [TipoDoc_dest] TINYINT,
    [IntExt_dest] VARCHAR(1),
    [UsrCad_dest] VARCHAR(8),
    [DataCad_dest] DATETIME,
    [NumProc_dest] INT,
    [DataProc_dest] DATETIME,
    PRIMARY KEY ([NumCont_dest])
);
CREATE TABLE [Depositos] (
    [Empresa_dep] SMALLINT,
    [Numero_Dep] INT,
    [Banco_Dep] SMALLINT,
    [Conta_Dep] VARCHAR(20),
    [Agencia_Dep] VARCHAR(10),
    [Data_Dep] DATETIME,
    [Valor_Dep] NUMERIC(18,6),
    [Conciliado_Dep] TINYINT,
    [HistLanc_Dep] VARCHAR(500),
    [CategMovFin_Dep] VARCHAR(5),
    [Anexos_Dep] TINYINT,
    [UsrCad_dep] VARCHAR(8),
    [DataCad_dep] DATETIME,
    PRIMARY KEY ([Banco_Dep], [Conta_Dep], [Empresa_dep], [Numero_Dep])
);
CREATE TABLE [DescItensContrato] (
    [Empresa_descI] SMALLINT,
    [Contrato_descI] INT,
    [Item_descI] SMALLINT,
    [Cod_DescI] VARCHAR(5),
    [Taxa_descI] NUMERIC(18,6),
    [DtCriacao_descI] DATETIME,
    [Venc_descI] VARCHAR(5),
    [ItemProc_descI] VARCHAR(10),
    [Forn_descI] INT,
    [CAP_descI] VARCHAR(30),
    [Quem_descI] VARCHAR(8),
    [CodigoCmf_DescI] VARCHAR(5),
    [ChqNominal_DescI] VARCHAR(150),
    [Valor_DescI] NUMERIC(18,6),
    [FornProcPrincipal_DescI] BIT,
    PRIMARY KEY ([Cod_DescI], [Contrato_descI], [Empresa_descI], [Item_descI])
);
CREATE TABLE [DevolucaoMaterial] (
    [Num_devm] INT IDENTITY(1,1),
    [Empresa_devm] SMALLINT,
    [NumNfSai_devm] INT,
    [NumNfEnt_devm] INT,
    [CodForn_devm] INT,
    [Valor_devm] NUMERIC(18,6),
    [Operacao_devm] TINYINT,
    [DataCad_devm] DATETIME,
    [UsrCad_devm] VARCHAR(8),
    [Excluido_devm] BIT,
    [Obs_devm] TEXT,
    [Anexos_devm] TINYINT,
    PRIMARY KEY ([Num_devm])
);
CREATE TABLE [DistribuicaoLucroComposicao] (
    [Id_dlc] INT,
    [Iddl_dlc] INT,
    [TipoValor_dlc] TINYINT,
    [Composicao_dlc] TINYINT,
    [TipoComposicao_dlc] TINYINT,
    [Descricao_dlc] VARCHAR(255),
    [EmpresaBanco_dlc] SMALLINT,
    [Banco_dlc] SMALLINT,
    [Conta_dlc] VARCHAR(20)
);
CREATE TABLE [EstruturaOrcaCronogramaGe] (
    [Empresa_eoc] SMALLINT,
    [Obra_eoc] VARCHAR(5),
    [NumOrca_eoc] INT,
    [Serv_eoc] VARCHAR(10),
    [Item_eoc] VARCHAR(50),
    [Periodo_eoc] DATETIME,
    [Sequencia_eoc] VARCHAR(20),
    [Qtde_eoc] NUMERIC(18,6),
    [NumGe_eoc] BIGINT,
    PRIMARY KEY ([Empresa_eoc], [Item_eoc], [NumGe_eoc], [NumOrca_eoc], [Obra_eoc], [Periodo_eoc], [Sequencia_eoc], [Serv_eoc])
);
CREATE TABLE [GrupoExposicaoResp] (
    [NumGExp_gExpResp] INT,
    [CodPes_gExpResp] INT,
    [UsrAlt_gExpResp] VARCHAR(8),
    [DataAlt_gExpResp] DATETIME,
    PRIMARY KEY ([CodPes_gExpResp], [NumGExp_gExpResp])
);
CREATE TABLE [InfoUAUParametro] (
    [Numcgr_iconsp] INT,
    [Parametrocgr_iconsp] VARCHAR(130),
    [IntExtCgr_iconsp] TINYINT,
    [NumIAgd_iconsp] INT,
    [Tipo_iconsp] TINYINT,
    [Descr_iconsp] VARCHAR(250),
    [Valor_iconsp] NTEXT,
    [ConsParam_iconsp] TINYINT,
    [MultiSelecao_iconsp] BIT,
    PRIMARY KEY ([IntExtCgr_iconsp], [Numcgr_iconsp], [NumIAgd_iconsp], [Parametrocgr_iconsp])
);
CREATE TABLE [InsVincDesp] (
    [Empresa_Ivd] SMALLINT,
    [Obra_Ivd] VARCHAR(5),
    [CodIns_Ivd] VARCHAR(10),
    [ProdVinc_Ivd] INT,
    [ContratoVinc_Ivd] INT,
    [ObraVinc_Ivd] VARCHAR(5),
    [Custo_Ivd] TINYINT,
    [Desembolso_Ivd] TINYINT,
    [EmpresaVinc_Ivd] SMALLINT,
    [ItemVinc_ivd] VARCHAR(50),
    PRIMARY KEY ([CodIns_Ivd], [ContratoVinc_Ivd], [EmpresaVinc_Ivd], [Empresa_Ivd], [ItemVinc_ivd], [ObraVinc_Ivd], [Obra_Ivd], [ProdVinc_Ivd])
);
CREATE TABLE [InsumoOrca] (
    [Empresa_InsO] SMALLINT,
    [Obra_InsO] VARCHAR(5),
    [CodOrc_InsO] INT,
    [CodIns_InsO] VARCHAR(10),
    [CodUn_InsO] VARCHAR(5),
    [TipoControle_InsO] TINYINT,
    PRIMARY KEY ([CodIns_InsO], [CodOrc_InsO], [CodUn_InsO], [Empresa_InsO], [Obra_InsO])
);
CREATE TABLE [IntegracaoContabilHCM] (
    [Num_ich] INT IDENTITY(1,1),
    [Empresa_ich] SMALLINT,
    [DtInicio_ich] DATETIME,
    [DtFim_ich] DATETIME,
    [UsrAlteracao_ich] VARCHAR(8),
    [DtAlteracao_ich] DATETIME,
    [ContaReduzida_ich] BIT,
    PRIMARY KEY ([Num_ich])
);
CREATE TABLE [IntegracaoEmpresaFilialHCM] (
    [Num_iefh] INT IDENTITY(1,1),
    [Empresa_iefh] SMALLINT,
    [EmpresaHCM_iefh] SMALLINT,
    [FilialHCM_iefh] INT,
    [UsrAlteracao_iefh] VARCHAR(8),
    [DtAlteracao_iefh] DATETIME,
    PRIMARY KEY ([Num_iefh])
);
CREATE TABLE [ItensNotaFiscalEntProduto] (
    [Empresa_infep] SMALLINT,
    [NumNfe_infep] INT,
    [Num_infep] INT,
    [NumProd_infep] VARCHAR(60),
    [DescrProd_infep] VARCHAR(1000),
    [Unid_infep] VARCHAR(5),
    [Qtde_infep] NUMERIC(18,6),
    [ValUnit_infep] NUMERIC(18,6),
    [PorcDescProd_infep] NUMERIC(18,6),
    [ValTotProd_infep] NUMERIC(18,6),
    [PorcIPI_Infep] NUMERIC(18,6),
    [ValIpi_infep] NUMERIC(18,6),
    [IpiIncideICMS_infep] TINYINT,
    [PorcICMS_Infep] NUMERIC(18,6),
    [PorcReduc_Infep] NUMERIC(18,15),
    [ValBaseIcms_Infep] NUMERIC(18,6),
    [ValIcmsProd_infep] NUMERIC(18,6),
    [St_infep] VARCHAR(3),
    [ClassFisc_infep] VARCHAR(20),
    [ValOutras_infep] NUMERIC(18,6),
    [ValIsenta_infep] NUMERIC(18,6),
    [NCM_infep] VARCHAR(8),
    [CFOP_infep] VARCHAR(7),
    [CreditaIPI_infep] BIT,
    [PorcReducIPI_infep] NUMERIC(18,6),
    [ValBaseIPI_infep] NUMERIC(18,6),
    [ValOutrasIPI_infep] NUMERIC(18,6),
    [ValIsentaIPI_infep] NUMERIC(18,6),
    [ValFrete_infep] NUMERIC(18,6),
    [ValSeguro_infep] NUMERIC(18,6),
    [ValDespAcess_infep] NUMERIC(18,6),
    [ValDesconto_infep] NUMERIC(18,6),
    [ValBaseICMSFrete_infep] NUMERIC(18,6),
    [ValICMSFrete_infep] NUMERIC(18,6),
    [ValOutrasFrete_infep] NUMERIC(18,6),
    [ValIsentaFrete_infep] NUMERIC(18,6),
    [ValBaseICMSSeguro_infep] NUMERIC(18,6),
    [ValICMSSeguro_infep] NUMERIC(18,6),
    [ValOutrasSeguro_infep] NUMERIC(18,6),
    [ValIsentaSeguro_infep] NUMERIC(18,6),
    [ValBaseICMSDespAcess_infep] NUMERIC(18,6),
    [ValICMSDespAcess_infep] NUMERIC(18,6),
    [ValOutrasDespAcess_infep] NUMERIC(18,6),
    [ValIsentaDespAcess_infep] NUMERIC(18,6),
    [ValBaseICMSSub_infep] NUMERIC(18,6),
    [ValICMSSub_infep] NUMERIC(18,6),
    [PorcICMSSub_infep] NUMERIC(18,6),
    [Tipo_infep] VARCHAR(3),
    [NumSTPis_infep] INT,
    [NumSTCofins_infep] INT,
    [ValBasePisCredito_infep] NUMERIC(18,6),
    [PorcPisCredito_infep] NUMERIC(18,15),
    [ValPisCredito_infep] NUMERIC(18,6),
    [ValBaseCofinsCredito_infep] NUMERIC(18,6),
    [PorcCofinsCredito_infep] NUMERIC(18,15),
    [ValCofinsCredito_infep] NUMERIC(18,6),
    [NaturezaCredito_infep] VARCHAR(2),
    [STPis_infep] VARCHAR(3),
    [STCofins_infep] VARCHAR(3),
    [NumSTIcms_infep] INT,
    [ValTotBaseICMS_infep] NUMERIC(21,6),
    [ValTotICMS_infep] NUMERIC(21,6),
    [ValTotOutras_infep] NUMERIC(21,6),
    [ValTotIsenta_infep] NUMERIC(21,6),
    [CodigoEAN_infep] VARCHAR(20),
    [ModalidadeBaseICMS_infep] TINYINT,
    [ModalidadeBaseICMSSub_infep] TINYINT,
    [PorcMargemICMSSub_infep] NUMERIC(8,5),
    [PorcReducICMSSub_infep] NUMERIC(8,5),
    [StIPI_infep] VARCHAR(3),
    [MotivoDesoneracaoICMS_infep] TINYINT,
    [CodNatOper_infep] VARCHAR(10),
    [NumSTIpi_infep] INT,
    [NumApi_infep] SMALLINT,
    [CEST_infep] VARCHAR(7),
    [NumCSOSN_infep] INT,
    [CSOSN_infep] VARCHAR(3),
    [OrigemProduto_infep] TINYINT,
    [PorcCreditoSimplesNacional_infep] NUMERIC(18,15),
    [ValCreditoSimplesNacional_infep] NUMERIC(18,6),
    [ValBaseIPIFrete_infep] NUMERIC(18,6),
    [ValIPIFrete_infep] NUMERIC(18,6),
    [ValOutrasIPIFrete_infep] NUMERIC(18,6),
    [ValIsentaIPIFrete_infep] NUMERIC(18,6),
    [ValBaseIPISeguro_infep] NUMERIC(18,6),
    [ValIPISeguro_infep] NUMERIC(18,6),
    [ValOutrasIPISeguro_infep] NUMERIC(18,6),
    [ValIsentaIPISeguro_infep] NUMERIC(18,6),
    [ValBaseIPIDespAcess_infep] NUMERIC(18,6),
    [ValIPIDespAcess_infep] NUMERIC(18,6),
    [ValOutrasIPIDespAcess_infep] NUMERIC(18,6),
    [ValIsentaIPIDespAcess_infep] NUMERIC(18,6),
    [ValTotBaseIPI_infep] NUMERIC(21,6),
    [ValTotIPI_infep] NUMERIC(21,6),
    [ValTotOutrasIPI_infep] NUMERIC(21,6),
    [ValTotIsentaIPI_infep] NUMERIC(21,6),
    [NumMscPlc_infep] SMALLINT,
    [AnoPlc_infep] SMALLINT,
    [ContaPlc_infep] VARCHAR(25),
    [STCBS_infep] VARCHAR(3),
    [NumSTCBS_infep] INT,
    [ClassTribCBS_infep] VARCHAR(6),
    [NumCTCBS_infep] INT,
    [PorcCBS_infep] NUMERIC(18,15),
    [PorcCBSEfetiva_infep] NUMERIC(18,15),
    [PorcIBSUF_infep] NUMERIC(18,15),
    [PorcIBSUFEfetiva_infep] NUMERIC(18,15),
    [PorcIBSMunicipio_infep] NUMERIC(18,15),
    [PorcIBSMunicipioEfetiva_infep] NUMERIC(18,15),
    [ValBaseCBSIBS_infep] NUMERIC(18,2),
    [ValCBS_infep] NUMERIC(18,2),
    [ValIBSUF_infep] NUMERIC(18,2),
    [ValIBSMunicipio_infep] NUMERIC(18,2),
    [PorcentReducaoCBS_infep] NUMERIC(18,15),
    [PorcentReducaoIBS_infep] NUMERIC(18,15),
    PRIMARY KEY ([Empresa_infep], [NumNfe_infep], [Num_infep])
);
CREATE TABLE [ItensRequisicaoEstoqueMob] (
    [NumReqEst_reitens] BIGINT,
    [NumItemReq_reitens] BIGINT IDENTITY(1,1),
    [EmpresaReqEst_reitens] SMALLINT,
    [ObraReqEst_reitens] VARCHAR(5),
    [InsumoItemReq_reitens] VARCHAR(10),
    [UnidadeItemReq_reitens] VARCHAR(10),
    [SaldoItemReq_reitens] NUMERIC(18,9),
    [QuantidadeItemReq_reitens] NUMERIC(18,9),
    [PrecoUnitItemReq_reitens] NUMERIC(18,9),
    [CasasDecItemReq_reitens] SMALLINT,
    PRIMARY KEY ([NumItemReq_reitens], [NumReqEst_reitens])
);
CREATE TABLE [ItensVendaHist] (
    [Empresa_Itvh] SMALLINT,
    [Obra_Itvh] VARCHAR(5),
    [NumVend_Itvh] INT,
    [NumVhist_Itvh] INT,
    [NumProdPsc_itvh] INT,
    [CodPerson_Itvh] INT,
    [ValProd_Itvh] NUMERIC(18,6),
    [QtdeProd_Itvh] NUMERIC(18,6),
    [Contrato_Itvh] INT,
    [Item_Itvh] VARCHAR(50),
    [ValComissaoDir_Itvh] NUMERIC(18,6),
    [PorcentComissao_itvh] NUMERIC(18,6),
    [PorcentItem_itvh] NUMERIC(18,15),
    [UnicoItemDimob_itvh] TINYINT,
    PRIMARY KEY ([CodPerson_Itvh], [Empresa_Itvh], [NumProdPsc_itvh], [NumVend_Itvh], [NumVhist_Itvh], [Obra_Itvh])
);
CREATE TABLE [ManifestoEletronicoCondutores] (
    [Num_mec] INT IDENTITY(1,1),
    [EmpresaMe_mec] SMALLINT,
    [NumMe_mec] INT,
    [CodPesCondutor_mec] INT,
    PRIMARY KEY ([Num_mec])
);
CREATE TABLE [ModeloNF] (
    [Num_mnf] INT IDENTITY(1,1),
    [Descr_mnf] VARCHAR(100),
    [CodModelo_mnf] VARCHAR(5),
    [UsrCad_mnf] VARCHAR(8),
    [DataCad_mnf] DATETIME,
    [AtInat_mnf] TINYINT,
    [UsrAlt_mnf] VARCHAR(8),
    [DataAlt_mnf] DATETIME,
    PRIMARY KEY ([Num_mnf])
);
CREATE TABLE [ObraConfigPgtoDebito] (
    [Empresa_ocpd] SMALLINT,
    [Obra_ocpd] VARCHAR(5),
    [BancoOcp_ocpd] SMALLINT,
    [NumForma_ocpd] TINYINT,
    [FormaPgto_ocpd] VARCHAR(15),
    [TipoPgto_ocpd] TINYINT,
    PRIMARY KEY ([BancoOcp_ocpd], [Empresa_ocpd], [NumForma_ocpd], [Obra_ocpd])
);
CREATE TABLE [ObraFiscal] (
    [Empresa_ofisc] SMALLINT,
    [Obra_ofisc] VARCHAR(5),
    [RET_ofisc] BIT,
    [CNPJRET_ofisc] VARCHAR(14),
    [NaturezaEmpree_ofisc] TINYINT,
    [IdentificadorSCP_ofisc] VARCHAR(14),
    [DataInicioRET_ofisc] DATETIME,
    [CalculaRETposHabitese_ofisc] BIT,
    [CalculaReceitaPorcProprietario_ofisc] BIT,
    [MatriculaObraPrefeitura_ofisc] VARCHAR(20),
    [IndicadorObra_ofisc] TINYINT,
    [CodPesTomPrest_ofisc] INT,
    [CNOTomPrest_ofisc] VARCHAR(20),
    PRIMARY KEY ([Empresa_ofisc], [Obra_ofisc])
);
CREATE TABLE [OcorrenciaVinculo] (
    [Num_ocv] INT,
    [NumDoc_ocv] VARCHAR(100),
    [Obs_ocv] NTEXT,
    [UsrCad_ocv] VARCHAR(8),
    [DataCad_ocv] DATETIME,
    [Status_ocv] TINYINT,
    [NumVtwf_ocv] INT,
    [NumOco_ocv] INT,
    [Empresa_ocv] SMALLINT,
    PRIMARY KEY ([NumDoc_ocv], [Num_ocv])
);
CREATE TABLE [OrcaPlanPendenciaSinc] (
    [Num_opps] INT IDENTITY(1,1),
    [NumPla_opps] INT,
    [StatusPend_opps] TINYINT,
    [DescPendencia_opps] VARCHAR(8000),
    [DataAlt_opps] DATETIME,
    [UsrAlt_opps] VARCHAR(8),
    [NumCio_opps] INT,
    PRIMARY KEY ([Num_opps])
);
CREATE TABLE [PesJurRepresentante] (
    [CodPesJur_pjr] INT,
    [CodPesFis_pjr] INT,
    [CodCad_pjr] VARCHAR(5),
    [DataCad_pjr] DATETIME,
    [UsrCad_pjr] VARCHAR(8),
    PRIMARY KEY ([CodPesFis_pjr], [CodPesJur_pjr])
);
CREATE TABLE [PlanilhaCronogramaGe] (
    [Empresa_plm] SMALLINT,
    [Obra_plm] VARCHAR(5),
    [NumOrca_plm] INT,
    [Serv_plm] VARCHAR(10),
    [Item_plm] VARCHAR(50),
    [Periodo_plm] DATETIME,
    [Qtde_plm] NUMERIC(18,6),
    [NumGe_plm] BIGINT,
    PRIMARY KEY ([Empresa_plm], [Item_plm], [NumGe_plm], [NumOrca_plm], [Obra_plm], [Periodo_plm], [Serv_plm])
);
CREATE TABLE [ProspectInteresseProduto] (
    [NumProd_pip] INT,
    [NumPpt_pip] INT,
    [NumPpi_pip] INT,
    PRIMARY KEY ([NumPpi_pip], [NumPpt_pip], [NumProd_pip])
);
CREATE TABLE [ProvDescCalcReajuste] (
    [CodProvDesc_PDCReaj] SMALLINT,
    [NumCapRH_PDCReaj] INT,
    [DataFolha_PDCReaj] DATETIME,
    [Valor_PDCReaj] NUMERIC(18,6),
    [Qtde_PDCReaj] NUMERIC(18,6),
    [CodESocial_PDCReaj] VARCHAR(30),
    PRIMARY KEY ([CodProvDesc_PDCReaj], [DataFolha_PDCReaj], [NumCapRH_PDCReaj])
);
CREATE TABLE [QualificacaoFornecedor] (
    [Num_Quali] INT,
    [CodPes_Quali] INT,
    [Quali_Quali] TINYINT,
    [DtQuali_Quali] DATETIME,
    [Resultado_Quali] REAL,
    [ComResal_Quali] VARCHAR(50),
    [SisQuali_Quali] VARCHAR(50),
    [Visita_Quali] VARCHAR(255),
    [NotaVisita_Quali] VARCHAR(2),
    [Verificar_Quali] VARCHAR(255),
    [NotaVerificar_Quali] VARCHAR(2),
    [Entrevista_Quali] VARCHAR(255),
    [NotaEntrevista_Quali] VARCHAR(2),
    [Outros_Quali] VARCHAR(255),
    [NotaOutros_Quali] VARCHAR(2),
    [UsrCad_Quali] VARCHAR(8),
    [DtCad_Quali] DATETIME,
    [UsrAlt_Quali] VARCHAR(8),
    [DtAlt_Quali] DATETIME,
    [Emp_Quali] SMALLINT,
    PRIMARY KEY ([CodPes_Quali], [Emp_Quali], [Num_Quali])
);
CREATE TABLE [TabINSS] (
    [Aliquota_Inss] NUMERIC(8,5),
    [ValorInferior_Inss] NUMERIC(18,6),
    [ValorLimite_Inss] NUMERIC(18,6),
    [UsrAlt_Inss] VARCHAR(8),
    [DataAlt_Inss] DATETIME,
    [DataInicioVig_Inss] DATETIME,
    [ValorMaiorRet_Inss] NUMERIC(18,6),
    PRIMARY KEY ([Aliquota_Inss], [DataInicioVig_Inss])
);
CREATE TABLE [EstruturaPlanTotal] (
    [Empresa_ept] SMALLINT,
    [Obra_ept] VARCHAR(5),
    [Item_ept] VARCHAR(50),
    [Serv_ept] VARCHAR(10),
    [Prod_ept] INT,
    [Contrato_ept] INT,
    [Sequencia_ept] VARCHAR(20),
    [CodItem_ept] VARCHAR(30),
    [Tipo_ept] TINYINT,
    [Qtde_ept] NUMERIC(18,6),
    [Anexos_ept] TINYINT,
    PRIMARY KEY ([Contrato_ept], [Empresa_ept], [Item_ept], [Obra_ept], [Prod_ept], [Sequencia_ept], [Serv_ept])
);
CREATE TABLE [SolicitacaoCaixaObra] (
    [Num_SolCx] INT IDENTITY(1,1),
    [Empresa_SolCx] SMALLINT,
    [Obra_SolCx] VARCHAR(5),
    [CodPes_SolCx] INT,
    [CodIns_SolCx] VARCHAR(10),
    [Valor_SolCx] NUMERIC(18,6),
    [DtVencimento_SolCx] DATETIME,
    [Observacao_SolCx] VARCHAR(255),
    [Anexos_SolCx] TINYINT,
    [DtAlteracao_SolCx] DATETIME,
    [UsuarioAlteracao_SolCx] VARCHAR(8),
    [Reembolso_SolCx] BIT,
    PRIMARY KEY ([Num_SolCx])
);
CREATE TABLE [TaxaBoleto] (
    [NumTaxa_Txb] INT,
    [Empresa_Txb] SMALLINT,
    [ObraVen_Txb] VARCHAR(5),
    [NumVen_Txb] INT,
    [Banco_Txb] SMALLINT,
    [TipoPrc_Txb] VARCHAR(3),
    [ValTaxa_Txb] NUMERIC(18,6),
    [UsrCad_Txb] VARCHAR(8),
    [NumParcGerPrc_Txb] INT,
    [NumParcPrc_Txb] INT,
    [SeuNum_Txb] BIGINT,
    [DataCad_Txb] DATETIME,
    [Anexos_Txb] TINYINT,
    PRIMARY KEY ([Empresa_Txb], [NumTaxa_Txb], [NumVen_Txb], [ObraVen_Txb])
);
CREATE TABLE [TerceirosRH] (
    [CodTerc_TerRh] VARCHAR(4),
    [EmpRh_TerRh] SMALLINT,
    [Desc_TerRh] VARCHAR(20),
    [Percentual_TerRh] NUMERIC(18,5),
    [ProcJudTer_TerRh] INT,
    [DtAlt_TerRh] DATETIME,
    [UsrAlt_TerRh] VARCHAR(8),
    [Informar_TerRh] BIT,
    PRIMARY KEY ([CodTerc_TerRh], [EmpRh_TerRh])
);
CREATE TABLE [UnidadeAnuncio] (
    [Empresa_uanu] SMALLINT,
    [ProdUdt_uanu] INT,
    [NumPerUdt_uanu] INT,
    [NumAnu_uanu] INT,
    [ValAnuncio_uanu] NUMERIC(18,6),
    [Anuncio_uanu] NTEXT,
    [TipoContrato_uanu] TINYINT,
    [NumCim_uanu] INT,
    PRIMARY KEY ([Empresa_uanu], [NumAnu_uanu], [NumPerUdt_uanu], [ProdUdt_uanu])
);
CREATE TABLE [VendaCarteiraCap] (
    [Id_vcc] INT IDENTITY(1,1),
    [Idvc_vcc] INT,
    [Cap_vcc] VARCHAR(30),
    [UsrCad_vcc] VARCHAR(8),
    [DataCad_vcc] DATETIME,
    PRIMARY KEY ([Id_vcc])
);
CREATE TABLE [Abastecimento] (
    [NumSeq_Abas] INT,
    [NumPatEqu_Abas] INT,
    [EmpObr_Abas] SMALLINT,
    [CodObr_Abas] VARCHAR(5),
    [HodometroInicial_Abas] NUMERIC(18,6),
    [HodometroFinal_Abas] NUMERIC(18,6),
    [Qtde_Abas] NUMERIC(18,6),
    [ValorUnt_Abas] NUMERIC(18,6),
    [CodOperador_Abas] INT,
    [CodForn_Abas] INT,
    [DataCad_Abas] DATETIME,
    [DataAlt_Abas] DATETIME,
    [UsrCad_Abas] VARCHAR(8),
    [UsrAlt_Abas] VARCHAR(8),
    [Anexo_Abas] TINYINT,
    [CodTComb_Abas] VARCHAR(5),
    PRIMARY KEY ([NumPatEqu_Abas], [NumSeq_Abas])
);
CREATE TABLE [AcExeContPl] (
    [Empresa_AcPl] SMALLINT,
    [Contrato_AcPl] INT,
    [CodAec_AcPl] INT,
    [PlMes_AcPl] DATETIME,
    [Prod_AcPl] INT,
    [ContratoPl_AcPl] INT,
    [Item_AcPl] VARCHAR(50),
    [Servico_AcPl] VARCHAR(10),
    [SequenciaPl_AcPl] VARCHAR(20),
    [NumPer_AcPl] INT,
    PRIMARY KEY ([CodAec_AcPl], [Contrato_AcPl], [Empresa_AcPl])
);
CREATE TABLE [AcServico] (
    [Empresa_acs] SMALLINT,
    [Obra_acs] VARCHAR(5),
    [Item_acs] VARCHAR(50),
    [Mes_acs] DATETIME,
    [Serv_acs] VARCHAR(10),
    [Prod_acs] INT,
    [Contrato_acs] INT,
    [Data_acs] DATETIME,
    [Qtde_acs] NUMERIC(18,6),
    [Quem_acs] VARCHAR(8),
    [Num_acs] INT,
    [Anexos_acs] TINYINT,
    [ContratoServ_acs] INT,
    [CodAcExeCont_acs] INT,
    [NumLotProd_acs] INT,
    [NumPer_acs] INT,
    [Retrabalho_acs] BIT,
    [CodExternoInteg_acs] VARCHAR(20),
    PRIMARY KEY ([Contrato_acs], [Empresa_acs], [Item_acs], [Mes_acs], [Num_acs], [Obra_acs], [Prod_acs], [Serv_acs])
);
CREATE TABLE [AcServicoEstrut] (
    [Empresa_acest] SMALLINT,
    [Obra_acest] VARCHAR(5),
    [Item_acest] VARCHAR(50),
    [Prod_acest] INT,
    [Contrato_acest] INT,
    [Serv_acest] VARCHAR(10),
    [Mes_acest] DATETIME,
    [Sequencia_acest] VARCHAR(20),
    [NumAcs_acest] INT,
    [Qtde_acest] NUMERIC(18,6),
    [Anexos_acest] TINYINT,
    [ContratoServ_acest] INT,
    [CodAcExeCont_acest] INT,
    [NumTar_acest] INT,
    [SequenciaTar_acest] VARCHAR(20),
    [NumTarFunc_AcEst] INT,
    [CodExternoInteg_acest] VARCHAR(20),
    PRIMARY KEY ([Contrato_acest], [Empresa_acest], [Item_acest], [Mes_acest], [NumAcs_acest], [Obra_acest], [Prod_acest], [Sequencia_acest], [Serv_acest])
);
CREATE TABLE [AcServicoGe] (
    [Empresa_acsg] SMALLINT,
    [Obra_acsg] VARCHAR(5),
    [Item_acsg] VARCHAR(50),
    [Mes_acsg] DATETIME,
    [Serv_acsg] VARCHAR(10),
    [Prod_acsg] INT,
    [Contrato_acsg] INT,
    [NumGestao_acsg] SMALLINT,
    [Data_acsg] DATETIME,
    [Qtde_acsg] NUMERIC(18,6),
    [Quem_acsg] VARCHAR(8),
    [Num_acsg] INT,
    PRIMARY KEY ([Contrato_acsg], [Empresa_acsg], [Item_acsg], [Mes_acsg], [NumGestao_acsg], [Num_acsg], [Obra_acsg], [Prod_acsg], [Serv_acsg])
);
CREATE TABLE [AcompContratoVenda] (
    [Empresa_acv] SMALLINT,
    [Obra_acv] VARCHAR(5),
    [NumContrato_acv] INT,
    [NumAcomp_acv] INT,
    [DataAcomp_acv] DATETIME,
    [DataAcompFim_acv] DATETIME,
    [UsrAcomp_acv] VARCHAR(8),
    [Aprovado_acv] TINYINT,
    [ObsEntrega_acv] VARCHAR(100),
    [Placa_acv] VARCHAR(7),
    [RespPes_acv] INT,
    [UfPlaca_acv] VARCHAR(5),
    [MotoristaPes_acv] INT,
    [ObraVenda_acv] VARCHAR(5),
    [MunicipioAcomp_acv] INT,
    PRIMARY KEY ([Empresa_acv], [NumAcomp_acv], [NumContrato_acv], [Obra_acv])
);
CREATE TABLE [AcompExeOrcamento] (
    [Empresa_AcOrc] SMALLINT,
    [Contrato_AcOrc] INT,
    [CodAcomp_AcOrc] INT,
    [Item_AcOrc] VARCHAR(50),
    [Servico_AcOrc] VARCHAR(10),
    [MesPl_AcOrc] DATETIME,
    [NumOrca_AcOrc] INT,
    [NumPas_AcOrc] INT,
    PRIMARY KEY ([CodAcomp_AcOrc], [Contrato_AcOrc], [Empresa_AcOrc])
);
CREATE TABLE [AcompExecContrato] (
    [Empresa_aec] SMALLINT,
    [Contrato_aec] INT,
    [Cod_aec] INT,
    [Item_aec] SMALLINT,
    [Serv_aec] VARCHAR(10),
    [Sequencia_aec] VARCHAR(20),
    [CodItem_aec] VARCHAR(30),
    [Qtde_aec] NUMERIC(18,6),
    [Porc_aec] TINYINT,
    [DtCriacao_aec] DATETIME,
    [DtInicio_aec] DATETIME,
    [DtFim_aec] DATETIME,
    [Etapa_aec] VARCHAR(200),
    [Obs_aec] VARCHAR(200),
    [Status_aec] TINYINT,
    [Usuario_aec] VARCHAR(8),
    [CodMed_aec] INT,
    [Anexos_aec] TINYINT,
    [CodGeral_aec] INT,
    PRIMARY KEY ([Cod_aec], [Contrato_aec], [Empresa_aec])
);
CREATE TABLE [AcordoCorporativo] (
    [Num_ac] INT IDENTITY(1,1),
    [CodForn_ac] INT,
    [DataInicio_ac] DATETIME,
    [DataTermino_ac] DATETIME,
    [UFEntrega_ac] VARCHAR(5),
    [ValorMinPedCIF_ac] NUMERIC(18,6),
    [DiasPagamento_ac] SMALLINT,
    [RegraDiasPgto_ac] TINYINT,
    [Contato_ac] VARCHAR(100),
    [Email_ac] VARCHAR(400),
    [AtInat_ac] TINYINT,
    [UsrCad_ac] VARCHAR(8),
    [DataCad_ac] DATETIME,
    [Confirmado_ac] TINYINT,
    [CodServFrete_ac] VARCHAR(10),
    [Anexos_ac] TINYINT,
    [ControlaEst_ac] TINYINT,
    [AcompEntrega_ac] TINYINT,
    [ValorMinPedFOB_ac] NUMERIC(18,6),
    [Objeto_ac] VARCHAR(150),
    [TipoAcordo_ac] TINYINT,
    PRIMARY KEY ([Num_ac])
);
CREATE TABLE [AcordoCorporativoInsumos] (
    [Num_aci] INT IDENTITY(1,1),
    [NumAc_aci] INT,
    [CodIns_aci] VARCHAR(10),
    [Preco_aci] NUMERIC(18,6),
    [DiasEntrega_aci] INT,
    [QtdeMinima_aci] NUMERIC(18,6),
    [TipoFrete_aci] TINYINT,
    [Observacao_aci] VARCHAR(500),
    [Unid_aci] VARCHAR(5),
    [Multiplo_aci] NUMERIC(18,6),
    [PorcIPI_aci] NUMERIC(8,6),
    [ValorIPI_aci] NUMERIC(18,6),
    [PorcICMS_aci] NUMERIC(8,6),
    [ValorICMS_aci] NUMERIC(18,6),
    [PorcDifICMS_aci] NUMERIC(8,6),
    [ValorDifICMS_aci] NUMERIC(18,6),
    PRIMARY KEY ([Num_aci])
);
CREATE TABLE [AcordoCorporativoInsumosUF] (
    [ID_aciuf] INT IDENTITY(1,1),
    [CodIns_aciuf] VARCHAR(10),
    [UF_aciuf] VARCHAR(5),
    [EmAcordo_aciuf] TINYINT,
    [Usr_aciuf] VARCHAR(8),
    [Data_aciuf] DATETIME,
    PRIMARY KEY ([CodIns_aciuf], [UF_aciuf])
);
CREATE TABLE [AcordoCorporativoObrasExcluidas] (
    [NumAc_acoe] INT,
    [Obra_acoe] VARCHAR(5),
    [Empresa_acoe] SMALLINT,
    [DataCad_acoe] DATETIME,
    [UsrCad_acoe] VARCHAR(8),
    PRIMARY KEY ([Empresa_acoe], [NumAc_acoe], [Obra_acoe])
);
CREATE TABLE [AcordoCorporativoServicos] (
    [Num_acs] INT IDENTITY(1,1),
    [NumAc_acs] INT,
    [CodServ_acs] VARCHAR(10),
    [Preco_acs] NUMERIC(18,6),
    [DiasEntrega_acs] INT,
    [QtdeMinima_acs] NUMERIC(18,6),
    [TipoFrete_acs] TINYINT,
    [Observacao_acs] VARCHAR(500),
    [Unid_acs] VARCHAR(5),
    [Multiplo_acs] NUMERIC(18,6),
    PRIMARY KEY ([Num_acs])
);
CREATE TABLE [AcordoCorporativoServicosUF] (
    [ID_acsuf] INT IDENTITY(1,1),
    [CodServ_acsuf] VARCHAR(10),
    [UF_acsuf] VARCHAR(5),
    [EmAcordo_acsuf] TINYINT,
    [Usr_acsuf] VARCHAR(8),
    [Data_acsuf] DATETIME,
    PRIMARY KEY ([CodServ_acsuf], [UF_acsuf])
);
CREATE TABLE [AcordoListaPrecoReferencia] (
    [Num_aclpr] INT IDENTITY(1,1),
    [NumAc_aclpr] INT,
    [NumLista_aclpr] INT,
    PRIMARY KEY ([Num_aclpr])
);
CREATE TABLE [AcordoReajuste] (
    [Num_Reaj] INT IDENTITY(1,1),
    [DataAcordo_Reaj] DATETIME,
    [TipoAcordo_Reaj] VARCHAR(1),
    [DataEfetiva_Reaj] DATETIME,
    [Descricao_Reaj] VARCHAR(255),
    [Anexos_Reaj] TINYINT,
    [UsrCad_Reaj] VARCHAR(8),
    [DataCad_Reaj] DATETIME,
    [CodPesSind_Reaj] INT,
    PRIMARY KEY ([Num_Reaj])
);
CREATE TABLE [AcresDescMedicao] (
    [Empresa_Acd] SMALLINT,
    [Contrato_Acd] INT,
    [CodMed_Acd] INT,
    [NumProc_Acd] INT,
    [NumParc_Acd] SMALLINT,
    [Num_Acd] INT,
    [Tipo_Acd] TINYINT,
    [Modo_Acd] TINYINT,
    [Valor_Acd] NUMERIC(18,6),
    [NumProcFilho_Acd] INT,
    [NumParcFilho_Acd] INT,
    PRIMARY KEY ([CodMed_Acd], [Contrato_Acd], [Empresa_Acd], [NumParc_Acd], [NumProc_Acd], [Num_Acd], [Tipo_Acd])
);
CREATE TABLE [AcrescDescProcEstornoCusto] (
    [NumCont_adest] INT,
    [NumParc_adest] SMALLINT,
    [Numero_adest] INT,
    [Tipo_adest] TINYINT,
    [Modo_adest] TINYINT,
    [Descricao_adest] VARCHAR(150),
    [Valor_adest] NUMERIC(18,6),
    [Data_adest] DATETIME,
    [ModoOrigem_adest] TINYINT,
    PRIMARY KEY ([NumCont_adest], [Numero_adest], [NumParc_adest], [Tipo_adest])
);
CREATE TABLE [AcrescDescProcIntegracao] (
    [Empresa_acd] SMALLINT,
    [Obra_acd] VARCHAR(5),
    [NumProc_acd] INT,
    [NumParc_acd] SMALLINT,
    [Numero_acd] INT,
    [Tipo_acd] INT,
    [Descricao_acd] VARCHAR(150),
    [Valor_acd] NUMERIC(18,2),
    [Cap_acd] VARCHAR(30),
    [HistLanc_acd] VARCHAR(500),
    PRIMARY KEY ([Empresa_acd], [Numero_acd], [NumParc_acd], [NumProc_acd], [Obra_acd], [Tipo_acd])
);
CREATE TABLE [AcrescDesc_Proc] (
    [Empresa_acd] SMALLINT,
    [Numero_acd] INT,
    [NumProc_acd] INT,
    [NumParc_acd] SMALLINT,
    [Obra_acd] VARCHAR(5),
    [Tipo_acd] TINYINT,
    [Modo_acd] TINYINT,
    [Descricao_acd] VARCHAR(150),
    [Valor_acd] NUMERIC(18,6),
    [Data_acd] DATETIME,
    [Cap_acd] VARCHAR(30),
    [NumProcFilho_Acd] INT,
    [NumParcFilho_Acd] INT,
    [ObraFilho_Acd] VARCHAR(5),
    [UsrCAd_Acd] VARCHAR(8),
    [ModoOrigem_Acd] TINYINT,
    [DAtaCad_Acd] DATETIME,
    [Anexos_acd] TINYINT,
    [HistLanc_acd] VARCHAR(500),
    [TipoAcrescDesc_acd] TINYINT,
    [DescCompensacao_acd] BIT,
    [NumDev_acd] INT,
    [NumEdm_acd] INT,
    [CalcDesc_acd] TINYINT,
    PRIMARY KEY ([Empresa_acd], [Numero_acd], [NumParc_acd], [NumProc_acd], [Obra_acd], [Tipo_acd])
);
CREATE TABLE [AdContSi] (
    [Empresa_AdSi] SMALLINT,
    [Obra_AdSi] VARCHAR(5),
    [NumProc_AdSi] INT,
    [InsumoProc_AdSi] VARCHAR(10),
    [Item_AdSi] VARCHAR(50),
    [Prod_AdSi] INT,
    [Contrato_AdSi] INT,
    [Comp_AdSi] VARCHAR(10),
    [InsumoPL_AdSi] VARCHAR(10),
    [PLMes_AdSi] DATETIME,
    [NumContrato_AdSi] INT,
    [NumAd_AdSi] INT,
    [Preco_AdSi] NUMERIC(18,6),
    [ItemCont_AdSi] SMALLINT,
    [Num_AdSi] INT IDENTITY(1,1),
    PRIMARY KEY ([Num_AdSi])
);
CREATE TABLE [AdContSiMed] (
    [Empresa_AdSiMed] SMALLINT,
    [Obra_AdSiMed] VARCHAR(5),
    [Contrato_AdSiMed] INT,
    [CodMed_AdSiMed] INT,
    [InsMed__AdSiMed] VARCHAR(10),
    [Prod_AdSiMed] INT,
    [ContratoPl_AdSiMed] INT,
    [ItemPl_AdSiMed] VARCHAR(50),
    [Comp_AdSiMed] VARCHAR(10),
    [InsumoPl_AdSiMed] VARCHAR(10),
    [ItemContrato_AdSiMed] SMALLINT,
    [Valor_AdSiMed] NUMERIC(18,6),
    [UsrAlt_AdSiMed] VARCHAR(8),
    [DataAlt_AdSiMed] DATETIME,
    [NumAdContSi_AdSiMed] INT,
    [NumAdiantVinc_AdSiMed] INT,
    [ValorExcedente_AdSiMed] NUMERIC(18,2)
);
CREATE TABLE [AdiantamentoComissao] (
    [Num_adc] INT,
    [EmpresaProcPar_adc] SMALLINT,
    [ObraProcParc_adc] VARCHAR(5),
    [NumProcPar_adc] INT,
    [CodPes_adc] INT,
    [Valor_adc] NUMERIC(18,6),
    [ValorRes_adc] NUMERIC(18,6),
    [Data_adc] DATETIME,
    [UsrCad_adc] VARCHAR(8),
    [DataCad_adc] DATETIME,
    [NumVen_adc] INT
);
CREATE TABLE [AdiantamentoContrato] (
    [Empresa_AdCont] SMALLINT,
    [Contrato_AdCont] INT,
    [Num_AdCont] INT,
    [Obra_AdCont] VARCHAR(5),
    [NumProc_AdCont] INT,
    [Valor_AdCont] NUMERIC(18,15),
    [DataCad_AdCont] DATETIME,
    [UsrCad_AdCont] VARCHAR(8),
    [NumCot_AdCont] INT,
    [CalcDesc_AdCont] TINYINT,
    [DescontoVinc_AdCont] BIT,
    [Total_AdCont] NUMERIC(18,6),
    PRIMARY KEY ([Contrato_AdCont], [Empresa_AdCont], [Num_AdCont])
);
CREATE TABLE [AdicTempoServ] (
    [Empresa_AdT] SMALLINT,
    [CodProvDesc_AdT] SMALLINT,
    [Tempo_AdT] TINYINT,
    [UsrCad_AdT] VARCHAR(8),
    [UsrAlt_AdT] VARCHAR(8),
    [DataCad_AdT] DATETIME,
    [DataAlt_AdT] DATETIME,
    [Anexos_AdT] TINYINT,
    [TempoCompletado_AdT] BIT,
    PRIMARY KEY ([CodProvDesc_AdT], [Empresa_AdT])
);
CREATE TABLE [AditivoContrato] (
    [Empresa_Aditivo] SMALLINT,
    [Contrato_Aditivo] INT,
    [Num_Aditivo] INT,
    [Obs_Aditivo] NTEXT,
    [Status_Aditivo] TINYINT,
    [UsrAlt_Aditivo] VARCHAR(8),
    [DataAlt_Aditivo] DATETIME,
    [UsrAprovou_Aditivo] VARCHAR(8),
    [DataAprovou_Aditivo] DATETIME,
    [Anexos_Aditivo] TINYINT,
    [ValorContrato_Aditivo] NUMERIC(18,6),
    [DataCad_Aditivo] DATETIME,
    PRIMARY KEY ([Contrato_Aditivo], [Empresa_Aditivo], [Num_Aditivo])
);
CREATE TABLE [AditivoEstruturaContrato] (
    [Empresa_AdEst] SMALLINT,
    [Contrato_AdEst] INT,
    [NumAditivo_AdEst] INT,
    [Serv_AdEst] VARCHAR(10),
    [Sequencia_AdEst] VARCHAR(20),
    [Tipo_AdEst] TINYINT,
    [CodItem_AdEst] VARCHAR(30),
    [Qtde_AdEst] NUMERIC(18,6),
    [Item_AdEst] SMALLINT,
    [QtdeMedida_AdEst] NUMERIC(18,6),
    [StatusItem_AdEst] TINYINT,
    PRIMARY KEY ([Contrato_AdEst], [Empresa_AdEst], [Item_AdEst], [NumAditivo_AdEst], [Sequencia_AdEst], [Serv_AdEst])
);
CREATE TABLE [AditivoItensContrato] (
    [Empresa_ItensAd] SMALLINT,
    [Contrato_ItensAd] INT,
    [NumAditivo_ItensAd] INT,
    [Serv_ItensAd] VARCHAR(10),
    [Descr_ItensAd] VARCHAR(255),
    [Unid_ItensAd] VARCHAR(5),
    [Qtde_ItensAd] NUMERIC(18,6),
    [Preco_ItensAd] NUMERIC(18,6),
    [Origem_ItensAd] TINYINT,
    [TipoServMat_ItensAd] BIT,
    [ValorContrato_ItensAd] NUMERIC(18,6),
    [ValorAditivo_ItensAd] NUMERIC(18,6),
    [Item_ItensAd] SMALLINT,
    [ItemCont_ItensAd] SMALLINT,
    [QtdeMedida_ItensAd] NUMERIC(18,6),
    [TotalMedido_ItensAd] NUMERIC(18,6),
    [NumPla_ItensAd] INT,
    [StatusItem_ItensAd] TINYINT,
    PRIMARY KEY ([Contrato_ItensAd], [Empresa_ItensAd], [Item_ItensAd], [NumAditivo_ItensAd], [Serv_ItensAd])
);
CREATE TABLE [Adquirentes] (
    [Num_adq] TINYINT,
    [DataCad_adq] DATETIME,
    [UsrCad_adq] VARCHAR(8),
    [AtInat_adq] BIT,
    [CAPAluguel_adq] VARCHAR(30),
    [CodCategFinanAluguel_adq] VARCHAR(30),
    [CodCategFinanDep_adq] VARCHAR(5),
    [CAPAjustes_adq] VARCHAR(30),
    [CodCategFinanAjustes_adq] VARCHAR(30),
    [HistLancPadrao_adq] VARCHAR(500),
    PRIMARY KEY ([Num_adq])
);
CREATE TABLE [AgrupRelacionamento] (
    [NumRlc_agr] INT,
    [NumGrlc_agr] INT,
    [UsrCad_agr] VARCHAR(8),
    [DataCad_agr] DATETIME,
    PRIMARY KEY ([NumGrlc_agr], [NumRlc_agr])
);
CREATE TABLE [AjusteApuracaoICMS] (
    [Empresa_aai] SMALLINT,
    [MesFa_aai] DATETIME,
    [TipoApurFa_aai] TINYINT,
    [CodigoTaai_aai] VARCHAR(10),
    [ValorAjuste_aai] NUMERIC(18,6),
    [UsrCad_aai] VARCHAR(8),
    [DataCad_aai] DATETIME,
    [CodigoTog_aai] VARCHAR(8),
    [NumTdpi_aai] SMALLINT,
    PRIMARY KEY ([CodigoTaai_aai], [Empresa_aai], [MesFa_aai], [TipoApurFa_aai])
);
CREATE TABLE [AjusteApuracaoICMSNotasFiscaisEnt] (
    [Empresa_aainfe] SMALLINT,
    [MesFa_aainfe] DATETIME,
    [TipoApur_aainfe] TINYINT,
    [NumNfe_aainfe] INT,
    [NumNfeol_aainfe] INT,
    [NumNfeob_aainfe] INT,
    [CodigoTaai_aainfe] VARCHAR(10),
    [ValorAjuste_aainfe] NUMERIC(18,6),
    [DataCad_aainfe] DATETIME,
    [UsrCad_aainfe] VARCHAR(8),
    PRIMARY KEY ([Empresa_aainfe], [MesFa_aainfe], [NumNfeob_aainfe], [NumNfeol_aainfe], [NumNfe_aainfe], [TipoApur_aainfe])
);
CREATE TABLE [Alcada] (
    [Empresa_alc] SMALLINT,
    [Login_alc] VARCHAR(8),
    [Tipo_alc] TINYINT,
    [Valor_alc] NUMERIC(18,6),
    [UsrCad_alc] VARCHAR(8),
    [DtCad_alc] DATETIME,
    [TipoValor_alc] BIT,
    [Obra_alc] VARCHAR(5),
    [Num_alc] INT IDENTITY(1,1),
    PRIMARY KEY ([Num_alc])
);
CREATE TABLE [AmbInsApoFunc] (
    [NumAmbTrF_AmbIAF] SMALLINT,
    [NumCapRH_AmbIAF] INT,
    [NumExpRFun_AmbIAF] SMALLINT,
    [NumInsApFunc_AmbIAF] INT,
    PRIMARY KEY ([NumAmbTrF_AmbIAF], [NumCapRH_AmbIAF], [NumExpRFun_AmbIAF], [NumInsApFunc_AmbIAF])
);
CREATE TABLE [AmbTrabalhoGeral] (
    [CodAmbTr_ambTraGer] VARCHAR(30),
    [Nome_ambTraGer] VARCHAR(200),
    [UsrAlt_ambTraGer] VARCHAR(8),
    [DataAlt_ambTraGer] DATETIME,
    PRIMARY KEY ([CodAmbTr_ambTraGer])
);
CREATE TABLE [AmbienteTrabFunc] (
    [Num_AmbTrF] SMALLINT,
    [NumCapRH_AmbTrF] INT,
    [NumExpRFun_AmbTrF] SMALLINT,
    [CodAmbTr_AmbTrF] VARCHAR(30),
    [EmpObr_AmbTrF] SMALLINT,
    [CodObr_AmbTrF] VARCHAR(5),
    [DescAtividade_AmbTrF] VARCHAR(999),
    [AtInat_AmbTrF] BIT,
    [Anexos_AmbTrF] TINYINT,
    [DataAlt_AmbTrF] DATETIME,
    [UsrAlt_AmbTrF] VARCHAR(8),
    PRIMARY KEY ([NumCapRH_AmbTrF], [NumExpRFun_AmbTrF], [Num_AmbTrF])
);
CREATE TABLE [AmbienteTrabalho] (
    [Codigo_AmbTr] VARCHAR(30),
    [EmpObr_AmbTr] SMALLINT,
    [CodObr_AmbTr] VARCHAR(5),
    [Descricao_AmbTr] VARCHAR(500),
    [TipoLocal_AmbTr] TINYINT,
    [UsrAlt_AmbTr] VARCHAR(8),
    [DataAlt_AmbTr] DATETIME,
    [InicioValidade_AmbTr] DATETIME,
    [TerminoValidade_AmbTr] DATETIME,
    [EmpresaTerc_AmbTr] SMALLINT,
    [ObraTerc_AmbTr] VARCHAR(5),
    PRIMARY KEY ([Codigo_AmbTr], [CodObr_AmbTr], [EmpObr_AmbTr])
);
CREATE TABLE [AnexoChaveVinculo] (
    [Constante_acv] VARCHAR(MAX),
    [Tabela_acv] VARCHAR(MAX),
    [CampoAnexo_acv] VARCHAR(MAX),
    [CampoEmpresa_acv] VARCHAR(MAX),
    [Chave_acv] VARCHAR(MAX),
    [DataAlt_acv] DATETIME,
    PRIMARY KEY ([Constante_acv], [Tabela_acv])
);
CREATE TABLE [AnexoOld] (
    [Arq_anexoold] IMAGE,
    [Name_anexoold] VARCHAR(512),
    [Length_anexoold] INT,
    [Num_anexoold] BIGINT IDENTITY(1,1),
    PRIMARY KEY ([Num_anexoold])
);
CREATE TABLE [Anuncio] (
    [Num_anu] INT IDENTITY(1,1),
    [CodDvg_anu] SMALLINT,
    [UsrCad_anu] VARCHAR(8),
    [DataCad_anu] DATETIME,
    [DataAnuncio_anu] DATETIME,
    [Medida_anu] NUMERIC(18,6),
    [ValTotal_anu] NUMERIC(18,6),
    [ArqGerado_anu] TINYINT,
    PRIMARY KEY ([Num_anu])
);
CREATE TABLE [AplicacaoInsumoPisCofins] (
    [Num_aipc] SMALLINT,
    [PorcPis_aipc] NUMERIC(18,15),
    [PorcCofins_aipc] NUMERIC(18,15),
    [NumSTPis_aipc] INT,
    [NumSTCofins_aipc] INT,
    PRIMARY KEY ([Num_aipc])
);
CREATE TABLE [AplicacaoProdInsumo] (
    [Num_api] SMALLINT,
    [Tipo_api] TINYINT,
    [Descr_api] VARCHAR(100),
    [SufixoCFOP_api] VARCHAR(3),
    [IpiIncideICMS_api] TINYINT,
    [NumSTIcms_api] INT,
    [NumSTIpi_api] INT,
    [CreditaIPI_api] BIT,
    [DebitaIPI_api] BIT,
    [CodNatOper_api] VARCHAR(10),
    [NaturezaCredito_api] VARCHAR(2),
    [TipoCredito_api] VARCHAR(3),
    [ModalidadeBaseICMS_api] TINYINT,
    [ModalidadeBaseICMSST_api] TINYINT,
    [MotivoDesoneracaoICMS_api] TINYINT,
    [AtInat_api] TINYINT,
    [UsrCad_api] VARCHAR(8),
    [DataCad_api] DATETIME,
    [UsoPara_api] TINYINT,
    [OrigemProduto_api] TINYINT,
    [NumCSOSN_api] INT,
    [CreditaICMS_api] BIT,
    [NumSTCBSIBS_api] INT,
    [NumClassTrib_api] INT,
    [PorcentReducaoCBS_api] NUMERIC(18,15),
    [PorcentReducaoIBS_api] NUMERIC(18,15),
    [NumSTCBSIBSReg_api] INT,
    [NumClassTribReg_api] INT,
    PRIMARY KEY ([Num_api])
);
CREATE TABLE [AplicacaoProdutoPisCofins] (
    [Num_appc] SMALLINT,
    [RegTributario_appc] TINYINT,
    [PorcPis_appc] NUMERIC(18,15),
    [PorcCofins_appc] NUMERIC(18,15),
    [NumSTPisOper_appc] INT,
    [NumSTCofinsOper_appc] INT,
    [NumSTPisFin_appc] INT,
    [NumSTCofinsFin_appc] INT,
    [IncidenciaTributaria_appc] SMALLINT,
    PRIMARY KEY ([Num_appc], [RegTributario_appc])
);
CREATE TABLE [AplicacaoTipo] (
    [CodTipoApl_aplt] VARCHAR(5),
    [Descr_aplt] VARCHAR(30),
    [CodMovAplic_aplt] VARCHAR(30),
    [CodMovResg_aplt] VARCHAR(30),
    [CodMovRend_aplt] VARCHAR(30),
    PRIMARY KEY ([CodTipoApl_aplt])
);
CREATE TABLE [ApplMapaProrata] (
    [Num_appl] BIGINT,
    [Num_mapaprorata] INT,
    [Num_mapaproratappr] BIGINT IDENTITY(1,1),
    PRIMARY KEY ([Num_mapaproratappr])
);
CREATE TABLE [AprovEmissao] (
    [Empresa_apv] SMALLINT,
    [NumProc_apv] INT,
    [NumParc_apv] SMALLINT,
    [Obra_apv] VARCHAR(5),
    [Quem_apv] VARCHAR(8),
    [DataAprov_apv] DATETIME,
    [CodCargo_apv] VARCHAR(5),
    [CodDep_apv] VARCHAR(5),
    [NumJusAprov_apv] INT,
    [Num_apv] INT IDENTITY(1,1),
    PRIMARY KEY ([Num_apv])
);
CREATE TABLE [AprovEmpDepartamento] (
    [CodDep_ApEmpDep] VARCHAR(5),
    [Sequencia_ApEmpDep] TINYINT,
    [Num_ApEmpDep] INT,
    PRIMARY KEY ([CodDep_ApEmpDep], [Num_ApEmpDep])
);
CREATE TABLE [AprovEmpresa] (
    [Empresa_ApEmp] SMALLINT,
    [Tipo_ApEmp] TINYINT,
    [ControlarSeq_ApEmp] BIT,
    [UsrAlt_ApEmp] VARCHAR(MAX),
    [DataAlt_ApEmp] DATETIME,
    [Anexos_ApEmp] TINYINT,
    [NumEstruturaAprovacao_ApEmp] INT,
    [Num_ApEmp] INT,
    [Obra_ApEmp] VARCHAR(MAX),
    [GerarProcUltAprovacao_ApEmp] TINYINT,
    PRIMARY KEY ([Empresa_ApEmp], [Num_ApEmp])
);
CREATE TABLE [AprovacaoAcordoCorporativo] (
    [Num_aac] INT IDENTITY(1,1),
    [NumAc_aac] INT,
    [UsrAprov_aac] VARCHAR(8),
    [DataAprov_aac] DATETIME,
    [CodCargo_aac] VARCHAR(5),
    [NumJusAprov_aac] INT,
    [CodDep_aac] VARCHAR(5),
    PRIMARY KEY ([Num_aac])
);
CREATE TABLE [AprovacaoCaixaObra] (
    [Num_ApCx] INT IDENTITY(1,1),
    [Num_SolCx] INT,
    [NumProc_ApCx] INT,
    [EmpresaProc_ApCx] SMALLINT,
    [ObraProc_ApCx] VARCHAR(5),
    [Usuario_ApCx] VARCHAR(8),
    [Status_ApCx] TINYINT,
    [Data_ApCx] DATETIME,
    PRIMARY KEY ([Num_ApCx])
);
CREATE TABLE [AprovacaoContrato] (
    [Empresa_ApCont] SMALLINT,
    [CodCont_ApCont] INT,
    [UsrAprov_ApCont] VARCHAR(8),
    [DataAprov_ApCont] DATETIME,
    [CodCargo_ApCont] VARCHAR(5),
    [CodDep_ApCont] VARCHAR(5),
    [NumJusAprov_ApCont] INT,
    [Num_ApCont] INT IDENTITY(1,1),
    PRIMARY KEY ([Num_ApCont])
);
CREATE TABLE [AprovacaoContratoHist] (
    [Empresa_ApContHist] SMALLINT,
    [CodCont_ApContHist] INT,
    [Num_ApContHist] INT,
    [UsrAprov_ApContHist] VARCHAR(8),
    [DataAprov_ApContHist] DATETIME,
    [CodCargo_ApContHist] VARCHAR(5),
    [CodDep_ApContHist] VARCHAR(5),
    [NumJusAprov_ApContHist] INT,
    [NumAp_ApContHist] INT IDENTITY(1,1),
    PRIMARY KEY ([NumAp_ApContHist])
);
CREATE TABLE [AprovacaoDocTexto] (
    [NumEtc_adt] INT,
    [NumCons_adt] INT,
    [NumEcg_adt] INT,
    [IntExtCons_adt] TINYINT,
    [IntExtEstrut_adt] TINYINT,
    [Aprovado_adt] BIT,
    [DataAlt_adt] DATETIME,
    [UsrAlt_adt] VARCHAR(8),
    PRIMARY KEY ([IntExtCons_adt], [IntExtEstrut_adt], [NumCons_adt], [NumEcg_adt], [NumEtc_adt])
);
CREATE TABLE [AprovacaoFechamentoCompra] (
    [Empresa_apFC] SMALLINT,
    [Obra_apFC] VARCHAR(5),
    [NumeroSim_apFC] SMALLINT,
    [NumCot_apFC] INT,
    [UsrAprov_apFC] VARCHAR(8),
    [DataAprov_apFC] DATETIME,
    [CodCargo_apFC] VARCHAR(5),
    [CodDep_apFC] VARCHAR(5),
    [NumJusAprov_apFC] INT,
    [Num_apFC] INT IDENTITY(1,1),
    PRIMARY KEY ([Num_apFC])
);
CREATE TABLE [AprovacaoListaPrecoReferencia] (
    [NumLista_alpr] INT,
    [Usr_alpr] VARCHAR(8),
    [Data_alpr] DATETIME,
    PRIMARY KEY ([NumLista_alpr], [Usr_alpr])
);
CREATE TABLE [AprovacaoMedicao] (
    [Empresa_apmed] SMALLINT,
    [CodCont_apmed] INT,
    [CodMed_apmed] INT,
    [UsrAprov_apmed] VARCHAR(8),
    [DataAprov_apmed] DATETIME,
    [CodCargo_apmed] VARCHAR(5),
    [CodDep_apmed] VARCHAR(5),
    [NumJusAprov_apmed] INT,
    [Num_apmed] INT IDENTITY(1,1),
    PRIMARY KEY ([Num_apmed])
);
CREATE TABLE [AprovacaoPedMat] (
    [Empresa_ApPedM] SMALLINT,
    [Obra_ApPedM] VARCHAR(5),
    [Insumo_ApPedM] VARCHAR(10),
    [NumPedido_ApPedM] INT,
    [ItemPed_ApPedM] SMALLINT,
    [UsrAprov_ApPedM] VARCHAR(8),
    [DataAprov_ApPedM] DATETIME,
    [CodCargo_ApPedM] VARCHAR(5),
    [CodDep_ApPedM] VARCHAR(5),
    [NumJusAprov_ApPedM] INT,
    [Num_ApPedM] INT IDENTITY(1,1),
    PRIMARY KEY ([Num_ApPedM])
);
CREATE TABLE [AprovacaoPedServ] (
    [NumPedido_ApPedS] INT,
    [Empresa_ApPedS] SMALLINT,
    [Obra_ApPedS] VARCHAR(5),
    [Serv_ApPedS] VARCHAR(10),
    [UsrAprov_ApPedS] VARCHAR(8),
    [DataAprov_ApPedS] DATETIME,
    [CodCargo_ApPedS] VARCHAR(5),
    [CodDep_ApPedS] VARCHAR(5),
    [NumJusAprov_ApPedS] INT,
    [Num_ApPedS] INT IDENTITY(1,1),
    PRIMARY KEY ([Num_ApPedS])
);
CREATE TABLE [AprovacaoPlanejamento] (
    [NumSap_ApPlan] INT,
    [UsrAprov_ApPlan] VARCHAR(8),
    [DataAprov_ApPlan] DATETIME,
    [CodCargo_ApPlan] VARCHAR(5),
    [CodDep_ApPlan] VARCHAR(5),
    [NumJusAprov_ApPlan] INT,
    [Num_ApPlan] INT
);
CREATE TABLE [AprovacaoSimulacao] (
    [Empresa_apsim] SMALLINT,
    [NumSim_apsim] SMALLINT,
    [NumCot_apsim] INT,
    [UsrAprov_apsim] VARCHAR(8),
    [DataAprov_apsim] DATETIME,
    [CodCargo_apsim] VARCHAR(5),
    [CodDep_apsim] VARCHAR(5),
    [NumJusAprov_apsim] INT,
    [Num_apsim] INT,
    PRIMARY KEY ([Num_apsim])
);
CREATE TABLE [AprovacaoSimulacaoConf] (
    [Empresa_apSC] SMALLINT,
    [Obra_apSC] VARCHAR(5),
    [NumeroSim_apSC] SMALLINT,
    [NumCot_apSC] INT,
    [UsrAprov_apSC] VARCHAR(8),
    [DataAprov_apSC] DATETIME,
    [CodCargo_ApSC] VARCHAR(5),
    [CodDep_ApSC] VARCHAR(5),
    [NumJusAprov_apSC] INT,
    [Num_apSC] INT IDENTITY(1,1),
    PRIMARY KEY ([Num_apSC])
);
CREATE TABLE [AprovacaoValorLimitePlanejado] (
    [Obra_avlp] VARCHAR(5),
    [Empresa_avlp] SMALLINT,
    [NumCvlp_avlp] INT,
    [Num_avlp] INT,
    [UsrAprov_avlp] VARCHAR(8),
    [DataAprov_avlp] DATETIME,
    [ValorPlanejado_avlp] NUMERIC(18,6),
    [ValorLimite_avlp] NUMERIC(18,6),
    [ValorRealizado_avlp] NUMERIC(18,6),
    [TipoControle_avlp] TINYINT,
    PRIMARY KEY ([Empresa_avlp], [NumCvlp_avlp], [Num_avlp], [Obra_avlp])
);
CREATE TABLE [ApuracaoCPRB] (
    [Num_ApCprb] INT IDENTITY(1,1),
    [CodEmp_ApCprb] SMALLINT,
    [TipoApur_ApCprb] TINYINT,
    [MesApuracao_ApCprb] DATETIME,
    [RecBruta_ApCprb] NUMERIC(18,6),
    [RecDesonerada_ApCprb] NUMERIC(18,6),
    [RecNDesonerada_ApCprb] NUMERIC(18,6),
    [Exclucao_ApCprb] NUMERIC(18,6),
    [BaseCalculo_ApCprb] NUMERIC(18,6),
    [ValorCPRB_ApCprb] NUMERIC(18,6),
    [IndSubstPatr_ApCprb] TINYINT,
    [PerRedContrib_ApCprb] NUMERIC(18,6),
    [FatorPeriodo_ApCprb] NUMERIC(18,6),
    [DtCadastro_ApCprb] DATETIME,
    [UsrCad_ApCprb] VARCHAR(8),
    [DtAlteracao_ApCprb] DATETIME,
    [UsrAlt_ApCprb] VARCHAR(8),
    [Adicao_ApCprb] NUMERIC(18,6),
    [PerRedContribAutomatico_ApCprb] BIT,
    PRIMARY KEY ([Num_ApCprb])
);
CREATE TABLE [ApuracaoCPRBAjustes] (
    [Num_ApCprbA] INT,
    [NumApCprbD_ApCprbA] INT,
    [TipoAjuste_ApCprbA] TINYINT,
    [ValAjuste_ApCprbA] FLOAT,
    [CodAjuste_ApCprbA] INT,
    [Observacao_ApCprbA] VARCHAR(MAX),
    PRIMARY KEY ([Num_ApCprbA])
);
CREATE TABLE [ApuracaoCPRBDetalhe] (
    [Num_ApCprbD] INT IDENTITY(1,1),
    [NumAp_ApCprbD] INT,
    [CodEmp_ApCprbD] SMALLINT,
    [NumInscEstab_ApCprbD] VARCHAR(20),
    [TipoInscEstab_ApCprbD] TINYINT,
    [RecBruta_ApCprbD] NUMERIC(18,6),
    [RecDesonerada_ApCprbD] NUMERIC(18,6),
    [RecNDesonerada_ApCprbD] NUMERIC(18,6),
    [Exclucao_ApCprbD] NUMERIC(18,6),
    [BaseCalculo_ApCprbD] NUMERIC(18,6),
    [Aliquota_ApCprbD] NUMERIC(18,6),
    [ValorCPRB_ApCprbD] NUMERIC(18,6),
    [CodAtividade_ApCprbD] VARCHAR(8),
    [Desonerada_ApCprbD] TINYINT,
    [Adicao_ApCprbD] NUMERIC(18,6),
    [GerarRetificacaoReinf_ApCprbD] TINYINT,
    PRIMARY KEY ([Num_ApCprbD])
);
CREATE TABLE [ApuracaoCPRBNotasFiscais] (
    [Num_ApCprbNF] INT IDENTITY(1,1),
    [NumApCprbD_ApCprbNF] INT,
    [EmpresaNF_ApCprbNF] SMALLINT,
    [NumNF_ApCprbNF] INT,
    [ValorTotNota_ApCprbNF] NUMERIC(18,6),
    PRIMARY KEY ([Num_ApCprbNF])
);
CREATE TABLE [ApuracaoDifAliqICMS] (
    [Num_apd] INT IDENTITY(1,1),
    [Empresa_apd] SMALLINT,
    [Data_apd] DATETIME,
    [Tipo_apd] TINYINT,
    [ValContabil_apd] NUMERIC(18,6),
    [ValDiferenca_apd] NUMERIC(18,6),
    [UsrCad_apd] VARCHAR(8),
    [DataCad_apd] DATETIME,
    [NumCimp_apd] INT,
    [EmpresaProc_apd] SMALLINT,
    [ObraProc_apd] VARCHAR(5),
    [NumProc_apd] INT,
    PRIMARY KEY ([Num_apd])
);
CREATE TABLE [ApuracaoIRPJCSLLControleFinanceiro] (
    [Num_aiccf] INT IDENTITY(1,1),
    [NumAicv_aiccf] INT,
    [Empresa_aiccf] SMALLINT,
    [Banco_aiccf] SMALLINT,
    [Conta_aiccf] VARCHAR(20),
    [NumEs_aiccf] INT,
    [EntSaiEs_aiccf] TINYINT,
    [ValRecFinanceira_aiccf] NUMERIC(18,2),
    [ValOutrasReceitas_aiccf] NUMERIC(18,2),
    [ValEstorno_aiccf] NUMERIC(18,6),
    PRIMARY KEY ([Num_aiccf])
);
CREATE TABLE [ApuracaoIRPJCSLLDescontoProcesso] (
    [Num_aicdp] INT IDENTITY(1,1),
    [NumAicv_aicdp] INT,
    [EmpresaProc_aicdp] SMALLINT,
    [ObraProc_aicdp] VARCHAR(5),
    [NumProc_aicdp] INT,
    [NumParc_aicdp] SMALLINT,
    [ValRecFinanceira_aicdp] NUMERIC(18,2),
    PRIMARY KEY ([Num_aicdp])
);
CREATE TABLE [ApuracaoIRPJCSLLEmpObra] (
    [Num_aiceo] INT IDENTITY(1,1),
    [NumAic_aiceo] INT,
    [Empresa_aiceo] SMALLINT,
    [Obra_aiceo] VARCHAR(5),
    [PorcReceita_aiceo] NUMERIC(18,15),
    [ValIRPJpagar_aiceo] NUMERIC(18,2),
    [ValCSLLpagar_aiceo] NUMERIC(18,2),
    PRIMARY KEY ([Num_aiceo])
);
CREATE TABLE [ApuracaoIRPJCSLLLancamentoContabil] (
    [Num_aiclc] INT IDENTITY(1,1),
    [Empresa_aiclc] SMALLINT,
    [NumAicv_aiclc] INT,
    [Conta_aiclc] VARCHAR(25),
    [NumMsc_aiclc] SMALLINT,
    [AnoPlc_aiclc] SMALLINT,
    [ValRecFinanceira_aiclc] NUMERIC(18,2),
    [ValOutrasReceitas_aiclc] NUMERIC(18,2),
    PRIMARY KEY ([Num_aiclc])
);
CREATE TABLE [ApuracaoIRPJCSLLNotasFiscais] (
    [Num_aicnf] INT IDENTITY(1,1),
    [NumAicv_aicnf] INT,
    [EmpresaNF_aicnf] SMALLINT,
    [NumNF_aicnf] INT,
    [EmpresaVend_aicnf] SMALLINT,
    [NumVend_aicnf] INT,
    [ObraVend_aicnf] VARCHAR(5),
    [ValRecOperacional_aicnf] NUMERIC(18,2),
    [ValRecFinanceira_aicnf] NUMERIC(18,2),
    [ValOutrasReceitas_aicnf] NUMERIC(18,2),
    PRIMARY KEY ([Num_aicnf])
);
CREATE TABLE [ApuracaoIRPJCSLLRealEmpObra] (
    [Num_aicreo] INT IDENTITY(1,1),
    [NumAicr_aicreo] INT,
    [Empresa_aicreo] SMALLINT,
    [Obra_aicreo] VARCHAR(5),
    [PorcResultado_aicreo] NUMERIC(18,15),
    [ValIRPJpagar_aicreo] NUMERIC(18,2),
    [ValCSLLpagar_aicreo] NUMERIC(18,2),
    PRIMARY KEY ([Num_aicreo])
);
CREATE TABLE [ApuracaoIRPJCSLLRealPagamento] (
    [Empresa_aicrp] SMALLINT,
    [Obra_aicrp] VARCHAR(5),
    [NumProc_aicrp] INT,
    [NumAicr_aicrp] INT,
    [Tipo_aicrp] TINYINT,
    PRIMARY KEY ([Empresa_aicrp], [NumProc_aicrp], [Obra_aicrp])
);
CREATE TABLE [ApuracaoIRPJCSLLRealValor] (
    [Num_aicrv] INT IDENTITY(1,1),
    [NumAicr_aicrv] INT,
    [Empresa_aicrv] SMALLINT,
    [ValResultado_aicrv] NUMERIC(18,2),
    [ValAdicoesIRPJ_aicrv] NUMERIC(18,2),
    [ValAdicoesCSLL_aicrv] NUMERIC(18,2),
    [ValExclusoesIRPJ_aicrv] NUMERIC(18,2),
    [ValExclusoesCSLL_aicrv] NUMERIC(18,2),
    [ValCreditoIRRF_aicrv] NUMERIC(18,2),
    [ValCreditoCSLL_aicrv] NUMERIC(18,2),
    PRIMARY KEY ([Num_aicrv])
);
CREATE TABLE [ApuracaoIRPJCSLLTransfBco] (
    [Num_aictb] INT IDENTITY(1,1),
    [NumAicv_aictb] INT,
    [EmpresaTb_aictb] SMALLINT,
    [NumDocTb_aictb] VARCHAR(15),
    [DataTb_aictb] DATETIME,
    [BcoDebTb_aictb] SMALLINT,
    [ContaDebTb_aictb] VARCHAR(20),
    [ValRecFinanceira_aictb] NUMERIC(18,6),
    [ValOutrasReceitas_aictb] NUMERIC(18,6),
    PRIMARY KEY ([Num_aictb])
);
CREATE TABLE [ApuracaoIRPJCSLLValor] (
    [Num_aicv] INT IDENTITY(1,1),
    [NumAic_aicv] INT,
    [Mes_aicv] TINYINT,
    [ValRecOperacional_aicv] NUMERIC(18,2),
    [ValRecFinanceira_aicv] NUMERIC(18,2),
    [PorcBaseIRPJ_aicv] NUMERIC(18,15),
    [PorcBaseCSLL_aicv] NUMERIC(18,15),
    [ValOutrasReceitas_aicv] NUMERIC(18,2),
    [ValBaseIRPJ_aicv] NUMERIC(18,2),
    [ValBaseCSLL_aicv] NUMERIC(18,2),
    [ValExclusao_aicv] NUMERIC(18,2),
    [ValEstorno_aicv] NUMERIC(18,6),
    [ValRecOperacionalAcumulada_aicv] NUMERIC(18,2),
    [ValLimiteAcumulado_aicv] NUMERIC(18,2),
    [ValRecOperacionalNormal_aicv] NUMERIC(18,2),
    [ValRecOperacionalExcedente_aicv] NUMERIC(18,2),
    [PorcBaseIRPJExcedente_aicv] NUMERIC(18,15),
    [PorcBaseCSLLExcedente_aicv] NUMERIC(18,15),
    [ValBaseOperacionalNormalIRPJ_aicv] NUMERIC(18,2),
    [ValBaseOperacionalNormalCSLL_aicv] NUMERIC(18,2),
    [ValBaseOperacionalExcedenteIRPJ_aicv] NUMERIC(18,2),
    [ValBaseOperacionalExcedenteCSLL_aicv] NUMERIC(18,2),
    PRIMARY KEY ([Num_aicv])
);
CREATE TABLE [ApuracaoIRPJCSLLVendas] (
    [Num_aicvd] INT IDENTITY(1,1),
    [NumAicv_aicvd] INT,
    [EmpresaVend_aicvd] SMALLINT,
    [ValRecOperacional_aicvd] NUMERIC(18,2),
    [ValRecFinanceira_aicvd] NUMERIC(18,2),
    [ObraVend_aicvd] VARCHAR(5),
    [ValOutrasReceitas_aicvd] NUMERIC(18,2),
    [NumVend_aicvd] INT,
    [ValExclusao_aicvd] NUMERIC(18,2),
    PRIMARY KEY ([Num_aicvd])
);
CREATE TABLE [ApuracaoPisCofinsEmpObra] (
    [EmpresaApc_apceo] SMALLINT,
    [DataApc_apceo] DATETIME,
    [EmpresaFilha_apceo] SMALLINT,
    [Obra_apceo] VARCHAR(5),
    [PorcReceita_apceo] NUMERIC(18,15),
    [ValPIS_apceo] NUMERIC(18,2),
    [ValCOFINS_apceo] NUMERIC(18,2),
    PRIMARY KEY ([DataApc_apceo], [EmpresaApc_apceo], [EmpresaFilha_apceo], [Obra_apceo])
);
CREATE TABLE [ApuracaoPisCofinsPagamento] (
    [EmpresaApc_apcp] SMALLINT,
    [DataApc_apcp] DATETIME,
    [Tipo_apcp] TINYINT,
    [EmpresaProc_apcp] SMALLINT,
    [ObraProc_apcp] VARCHAR(5),
    [NumProc_apcp] INT,
    PRIMARY KEY ([EmpresaProc_apcp], [NumProc_apcp], [ObraProc_apcp])
);
CREATE TABLE [AqFerias] (
    [NumCapRH_AqF] INT,
    [DataAnoAq_AqF] DATETIME,
    [DataIni_AqF] DATETIME,
    [DataFim_AqF] DATETIME,
    [QtdeDiasPend_AqF] SMALLINT,
    [Anexos_AqF] TINYINT,
    [PagarAbono_AqF] BIT,
    [AntecipaDecTerc_AqF] BIT,
    [AbonoAntesDepois_AqF] BIT,
    [AbonoIntegral_AqF] BIT,
    [QtdeDiasTotal_AqF] SMALLINT,
    [DataCad_AqF] DATETIME,
    [UsrCad_AqF] VARCHAR(8),
    [DataAlt_AqF] DATETIME,
    [UsrAlt_AqF] VARCHAR(8),
    PRIMARY KEY ([DataAnoAq_AqF], [NumCapRH_AqF])
);
CREATE TABLE [ArquivoBancoPosicao] (
    [Id_abp] SMALLINT IDENTITY(1,1),
    [Banco_abp] SMALLINT,
    [DescricaoCampo_abp] VARCHAR(50),
    [Registro_abp] VARCHAR(3),
    [Segmento_abp] VARCHAR(3),
    [PosicaoInicial_abp] SMALLINT,
    [Tamanho_abp] SMALLINT,
    PRIMARY KEY ([Id_abp])
);
CREATE TABLE [ArquivoCategoria] (
    [Num_arc] INT IDENTITY(1,1),
    [Nome_arc] VARCHAR(150),
    [NumGru_arc] INT,
    PRIMARY KEY ([Num_arc])
);
CREATE TABLE [ArquivoDDA] (
    [Id_dda] INT IDENTITY(1,1),
    [Empresa_dda] SMALLINT,
    [Banco_dda] SMALLINT,
    [Conta_dda] VARCHAR(20),
    [UsrCad_dda] VARCHAR(8),
    [DataCad_dda] DATETIME,
    [NomeArquivo_dda] TEXT,
    [LocalArquivo_dda] TEXT,
    [HeaderArquivo_dda] TEXT,
    [Processamento_dda] TINYINT,
    PRIMARY KEY ([Id_dda])
);
CREATE TABLE [ArquivoVinculadoConfig] (
    [Num_avc] INT IDENTITY(1,1),
    [ChavePasta_avc] VARCHAR(254),
    [ChaveArquivo_avc] VARCHAR(254),
    [NumAcg_avc] INT,
    [Identificador_avc] VARCHAR(100),
    [OpcaoPasta_avc] INT,
    [OpcaoArquivo_avc] INT,
    PRIMARY KEY ([Num_avc])
);
CREATE TABLE [ArquivosRetProcessados] (
    [ID_arp] BIGINT IDENTITY(1,1),
    [NomeArquivo_arp] VARCHAR(256),
    [OrigemLeitura_arp] TINYINT,
    [HoraInicio_arp] DATETIME,
    [HoraFim_arp] DATETIME,
    [Empresa_arp] SMALLINT,
    [Banco_arp] SMALLINT,
    [UsrLogin_arp] VARCHAR(8),
    [QtdeLinhas_arp] INT,
    [TipoCobranca_arp] TINYINT,
    [NumPadraoCobranca_arp] INT,
    PRIMARY KEY ([ID_arp])
);
CREATE TABLE [Aso] (
    [NumCapRH_Aso] INT,
    [DataEmissao_Aso] DATETIME,
    [DataProxExame_Aso] DATETIME,
    [UsrAlt_Aso] VARCHAR(8),
    [DataAlt_Aso] DATETIME,
    [Observacao_Aso] VARCHAR(2000),
    [Anexos_Aso] TINYINT,
    [TipoExame_Aso] TINYINT,
    [CRMMedico_Aso] VARCHAR(20),
    [UFMedico_Aso] VARCHAR(5),
    [Resultado_Aso] TINYINT,
    [CRMRespPCMSO_Aso] VARCHAR(20),
    [UFRespPCMSO_Aso] VARCHAR(5),
    [Num_Aso] INT IDENTITY(1,1),
    PRIMARY KEY ([Num_Aso])
);
CREATE TABLE [AsoExames] (
    [NumCapRH_eAso] INT,
    [NumAso_eAso] INT,
    [Numero_eAso] INT,
    [DataExame_eAso] DATETIME,
    [DataAlt_eAso] DATETIME,
    [UsrAlt_eAso] VARCHAR(8),
    [CodTes_eAso] VARCHAR(20),
    [TipoTabTes_eAso] SMALLINT,
    [OrdemExame_eAso] TINYINT,
    [IndicativoResultado_eAso] TINYINT,
    [Observacao_eAso] VARCHAR(999),
    PRIMARY KEY ([NumAso_eAso], [Numero_eAso])
);
CREATE TABLE [AsoMonitBiologica] (
    [NumAso_mbAso] INT,
    [NumCapRH_mbAso] INT,
    [NumSeq_mbAso] INT,
    [CodAgenteQuimico_mbAso] VARCHAR(20),
    [TipoAgenteQuimico_mbAso] SMALLINT,
    [CodAnalise_mbAso] VARCHAR(20),
    [TipoTabCodAnal_mbAso] SMALLINT,
    [MaterialBiologico_mbAso] TINYINT,
    [ExpExcessiva_mbAso] TINYINT,
    [OrdemExame_mbAso] TINYINT,
    [IndResultado_mbAso] TINYINT,
    [DataIniMonitoracao_mbAso] DATETIME,
    [DataFimMonitoracao_mbAso] DATETIME,
    [CRMRespMonitoracao_mbAso] VARCHAR(20),
    [UFRespMonitoracao_mbAso] VARCHAR(5),
    [DataAlt_mbAso] DATETIME,
    [UsrAlt_mbAso] VARCHAR(8),
    PRIMARY KEY ([NumAso_mbAso], [NumCapRH_mbAso], [NumSeq_mbAso])
);
CREATE TABLE [AsoRiscos] (
    [NumCapRH_rAso] INT,
    [NumAso_rAso] INT,
    [CodRiscos_rAso] VARCHAR(20),
    [TipoRiscos_rAso] SMALLINT,
    [DataAlt_rAso] DATETIME,
    [UsrAlt_rAso] VARCHAR(8),
    PRIMARY KEY ([CodRiscos_rAso], [NumAso_rAso], [NumCapRH_rAso], [TipoRiscos_rAso])
);
CREATE TABLE [Atendimento] (
    [Num_atd] INT,
    [CodCateg_atd] VARCHAR(30),
    [Descr_atd] VARCHAR(4000),
    [UsrRespon_atd] VARCHAR(8),
    [UsrCad_atd] VARCHAR(8),
    [NumCcm_atd] INT,
    [Status_atd] TINYINT,
    [DataFim_atd] DATETIME,
    [CodPes_atd] INT,
    [RetorAten_atd] TINYINT,
    [Empresa_atd] SMALLINT,
    [Obra_atd] VARCHAR(5),
    [ProdUnid_atd] INT,
    [NumPer_atd] INT,
    [DataPrevista_atd] DATETIME,
    [DataCad_atd] DATETIME,
    [ObsCancel_atd] VARCHAR(300),
    [UsrCancel_atd] VARCHAR(8),
    [NumVtwf_atd] INT,
    [Anexos_atd] TINYINT,
    [Reincidente_atd] BIT,
    [VlrMaoObra_atd] NUMERIC(18,6),
    [Tipo_atd] TINYINT,
    PRIMARY KEY ([Num_atd])
);
CREATE TABLE [AtendimentoParcProc] (
    [NumAtd_app] INT,
    [Num_app] INT,
    [EmpresaParcProc_app] SMALLINT,
    [ObraParcProc_app] VARCHAR(5),
    [NumProc_app] INT,
    [NumParcProc_app] INT,
    [DataCad_app] DATETIME,
    [UsrCad_app] VARCHAR(8),
    [Origem_app] TINYINT,
    PRIMARY KEY ([NumAtd_app], [Num_app])
);
CREATE TABLE [AtividadeEconomica] (
    [Codigo_aec] VARCHAR(8),
    [Descricao_aec] VARCHAR(70),
    [Complemento_aec] VARCHAR(200),
    [DataCad_aec] DATETIME,
    [UsrCad_aec] VARCHAR(8),
    [Anexos_aec] TINYINT,
    PRIMARY KEY ([Codigo_aec])
);
CREATE TABLE [AtividadeReceitaBruta] (
    [Codigo_arb] VARCHAR(8),
    [Descr_arb] VARCHAR(1000),
    [NCM_arb] VARCHAR(8),
    [UsrCad_arb] VARCHAR(8),
    [DataCad_arb] DATETIME,
    [AtInat_arb] TINYINT,
    PRIMARY KEY ([Codigo_arb])
);
CREATE TABLE [AtividadeShopping] (
    [Cod_atvs] VARCHAR(10),
    [Desc_atvs] VARCHAR(50),
    [NumMix_atvs] INT,
    [NumSeg_atvs] INT,
    [Tipo_atvs] TINYINT,
    [AtInat_atvs] BIT,
    [DataCad_atvs] DATETIME,
    [UsrCad_atvs] VARCHAR(8),
    PRIMARY KEY ([Cod_atvs])
);
CREATE TABLE [AuditoriaContabil] (
    [Num_audc] INT IDENTITY(1,1),
    [DataVisao_audc] DATETIME,
    [Tipo_audc] TINYINT,
    [UsrCad_audc] VARCHAR(8),
    [DataCad_audc] DATETIME,
    [UtilizarObraFiscal_audc] BIT,
    PRIMARY KEY ([Num_audc])
);
CREATE TABLE [AuditoriaContabilConciliacao] (
    [Num_accl] BIGINT,
    [NumAudc_accl] INT,
    [NumMsc_accl] SMALLINT,
    [Ano_accl] SMALLINT,
    [Conta_accl] VARCHAR(MAX),
    [Empresa_accl] SMALLINT,
    [Obra_accl] VARCHAR(MAX),
    [ValorContabil_accl] FLOAT,
    [ValorFinanceiro_accl] FLOAT,
    [ValorAjuste_accl] FLOAT,
    [ValorDiferenca_accl] FLOAT,
    [StatusValidacao_accl] TINYINT,
    [ObraFiscal_accl] VARCHAR(MAX),
    PRIMARY KEY ([NumAudc_accl], [Num_accl])
);
CREATE TABLE [AuditoriaContabilContaContabil] (
    [NumAudc_acc] INT,
    [NumMsc_acc] SMALLINT,
    [Ano_acc] SMALLINT,
    [Conta_acc] VARCHAR(25),
    [UsrCad_acc] VARCHAR(8),
    [DataCad_acc] DATETIME,
    PRIMARY KEY ([Ano_acc], [Conta_acc], [NumAudc_acc], [NumMsc_acc])
);
CREATE TABLE [AuditoriaContabilContasAPagar] (
    [Empresa_acca] SMALLINT,
    [Obra_acca] VARCHAR(5),
    [ObraFiscal_acca] VARCHAR(5),
    [NumProc_acca] INT,
    [NumParcProc_acca] INT,
    [CodInsProc_acca] VARCHAR(10),
    [NumAccl_acca] BIGINT,
    [ValorItem_acca] NUMERIC(18,2),
    [CapItem_acca] VARCHAR(30),
    [DtVencParcProc_acca] DATETIME,
    [DtPagParcProc_acca] DATETIME,
    [VlDocFiscProc_acca] NUMERIC(18,2),
    [DtDocFiscProc_acca] DATETIME,
    [DocFiscalProc_acca] VARCHAR(20),
    PRIMARY KEY ([CodInsProc_acca], [Empresa_acca], [NumAccl_acca], [NumParcProc_acca], [NumProc_acca], [Obra_acca])
);
CREATE TABLE [AuditoriaContabilEmpresa] (
    [NumAudc_ace] INT,
    [Empresa_ace] SMALLINT,
    [Ano_ace] SMALLINT,
    [NumMsc_ace] SMALLINT,
    [UsrCad_ace] VARCHAR(8),
    [DataCad_ace] DATETIME,
    PRIMARY KEY ([Ano_ace], [Empresa_ace], [NumAudc_ace], [NumMsc_ace])
);
CREATE TABLE [AuditoriaContabilObra] (
    [NumAudc_aco] INT,
    [Empresa_aco] SMALLINT,
    [Obra_aco] VARCHAR(5),
    [UsrCad_aco] VARCHAR(8),
    [DataCad_aco] DATETIME,
    PRIMARY KEY ([Empresa_aco], [NumAudc_aco], [Obra_aco])
);
CREATE TABLE [AvalFornecedor] (
    [Num_AvalFor] INT,
    [CodPes_AvalFor] INT,
    [DtFornec_AvalFor] DATETIME,
    [Doc_AvalFor] VARCHAR(50),
    [NotaQualidade_AvalFor] INT,
    [NotaPrazo_AvalFor] INT,
    [NotaAtend_AvalFor] TINYINT,
    [Obs_AvalFor] VARCHAR(255),
    [Resp_AvalFor] VARCHAR(150),
    [NOtaMedia_AvalFor] NUMERIC(18,2),
    [UsrCad_AvalFor] VARCHAR(8),
    [DtCad_AvalFor] DATETIME,
    [UsrAltAvalFor] VARCHAR(8),
    [DtAltAvalFor] DATETIME,
    [CodResp_AvalFor] INT,
    [Emp_AvalFor] SMALLINT,
    [Anexos_AvalFor] INT,
    [Origem_AvalFor] VARCHAR(100),
    [Entregue_AvalFor] BIT,
    [Parcela_AvalFor] BIT,
    [CodObr_AvalFor] VARCHAR(5),
    [ProcCont_AvalFor] INT,
    [ParcMed_AvalFor] INT,
    [TipoAval_AvalFor] TINYINT,
    [LocalOrigem_AvalFor] TINYINT,
    PRIMARY KEY ([CodPes_AvalFor], [Emp_AvalFor], [Num_AvalFor])
);
CREATE TABLE [AvaliacaoAtendimento] (
    [Num_aa] INT,
    [Avaliacao_aa] TINYINT,
    [Descr_aa] VARCHAR(1000),
    [DataCad_aa] DATETIME,
    PRIMARY KEY ([Num_aa])
);
CREATE TABLE [AvisoPrevio] (
    [NumCapRH_AvPr] INT,
    [NumSeq_AvPr] INT,
    [DataAviso_AvPr] DATETIME,
    [DataPrevDeslig_AvPr] DATETIME,
    [TipoRescisao_AvPr] VARCHAR(2),
    [TipoAviso_AvPr] TINYINT,
    [Observacao_AvPr] VARCHAR(255),
    [DataCanc_AvPr] DATETIME,
    [ObservCanc_AvPr] VARCHAR(255),
    [MotivCanc_AvPr] TINYINT,
    [DataAlt_AvPr] DATETIME,
    [UsrAlt_AvPr] VARCHAR(8),
    [Status_AvPr] TINYINT,
    [DataComu_AvPr] DATETIME,
    [MotDesligamento_AvPr] VARCHAR(2),
    PRIMARY KEY ([NumCapRH_AvPr], [NumSeq_AvPr])
);
CREATE TABLE [Bairro] (
    [Num_brr] INT,
    [NumCid_brr] INT,
    [Desc_brr] VARCHAR(100),
    [UsrCad_brr] VARCHAR(8),
    [DataCad_brr] DATETIME,
    [AtInat_brr] BIT,
    [CodigoDNE_brr] INT,
    PRIMARY KEY ([Num_brr])
);
CREATE TABLE [Balanco] (
    [NumMsc_bal] SMALLINT,
    [Ano_bal] SMALLINT,
    [Tipo_bal] TINYINT,
    [GrupoAtivoPassivo_bal] VARCHAR(25),
    [BalancoPersonalizado_bal] BIT,
    [UsrCad_bal] VARCHAR(8),
    [DataCad_bal] DATETIME,
    PRIMARY KEY ([Ano_bal], [NumMsc_bal], [Tipo_bal])
);
CREATE TABLE [BancoContaUsuarios] (
    [Empresa_BcoCont] SMALLINT,
    [Conta_BcoCont] VARCHAR(20),
    [Banco_BcoCont] SMALLINT,
    [Usuario_BcoCont] VARCHAR(8),
    [UsrCAd_BcoCont] VARCHAR(8),
    [DataCad_BcoCont] DATETIME,
    PRIMARY KEY ([Banco_BcoCont], [Conta_BcoCont], [Empresa_BcoCont], [Usuario_BcoCont])
);
CREATE TABLE [BancoHoraFechamento] (
    [Num_bchf] INT IDENTITY(1,1),
    [Numbh_bchf] INT,
    [MesFechamento_bchf] TINYINT,
    PRIMARY KEY ([Num_bchf])
);
CREATE TABLE [BancoHoraSindicato] (
    [Num_bhs] INT IDENTITY(1,1),
    [CodBch_bhs] INT,
    [CodSind_bhs] INT,
    [CodEmp_bhs] SMALLINT,
    [DataInicio_bhs] DATETIME,
    [DataTermino_bhs] DATETIME,
    [UsrCad_bhs] VARCHAR(8),
    [DataCad_bhs] DATETIME,
    [UsrAlt_bhs] VARCHAR(8),
    [DataAlt_bhs] DATETIME,
    PRIMARY KEY ([Num_bhs])
);
CREATE TABLE [BancoHoras] (
    [Codigo_bch] INT IDENTITY(1,1),
    [Descricao_bch] VARCHAR(100),
    [InicioVigencia_bch] DATETIME,
    [TerminoVigencia_bch] DATETIME,
    [LimiteHora_bch] TINYINT,
    [QtdeLimiteSaldo_bch] NUMERIC(18,6),
    [LancAviso_bch] BIT,
    [Anexos_bch] TINYINT,
    [ProvDescSaldoInfo_bch] SMALLINT,
    [ProvDescDebitoInfo_bch] SMALLINT,
    [ProvDescPagto_bch] SMALLINT,
    [ProvDescDesconto_bch] SMALLINT,
    [UsrCad_bch] VARCHAR(8),
    [DataCad_bch] DATETIME,
    [UsrAlt_bch] VARCHAR(8),
    [DataAlt_bch] DATETIME,
    PRIMARY KEY ([Codigo_bch])
);
CREATE TABLE [BancoPagamentoEletronico] (
    [Banco_bpe] SMALLINT,
    [Numero_bpe] INT,
    [Anexos_bpe] TINYINT,
    [CNAB_bpe] INT,
    [Descricao_bpe] VARCHAR(200),
    [Status_bpe] BIT,
    [TipoLayout_pbe] TINYINT,
    PRIMARY KEY ([Banco_bpe], [Numero_bpe])
);
CREATE TABLE [Bancos] (
    [Numero_banco] SMALLINT,
    [Nome_banco] VARCHAR(20),
    [Obs_banco] VARCHAR(50),
    [Digito_banco] VARCHAR(1),
    [Anexos_banco] TINYINT,
    [PrazoCompRec_banco] TINYINT,
    PRIMARY KEY ([Numero_banco])
);
CREATE TABLE [BlocoEmpreend] (
    [Num_Bloco] INT IDENTITY(1,1),
    [Cod_Bloco] VARCHAR(20),
    [Descricao_Bloco] VARCHAR(200),
    [Anexos_Bloco] TINYINT,
    [DataInicio_Bloco] DATETIME,
    [DataFim_Bloco] DATETIME,
    [UsrAlt_Bloco] VARCHAR(8),
    [DtAlt_Bloco] DATETIME,
    [DataEntrega_Bloco] DATETIME,
    [NumSet_Bloco] SMALLINT,
    [NumContEmpree_Bloco] VARCHAR(40),
    [CodEmpree_Bloco] VARCHAR(50),
    [Emp_Bloco] SMALLINT,
    PRIMARY KEY ([Num_Bloco])
);
CREATE TABLE [BoletoConfirmadoHistOcorr] (
    [Num_bcho] INT IDENTITY(1,1),
    [SeuNum_bcho] BIGINT,
    [Banco_bcho] SMALLINT,
    [NumBol_bcho] INT,
    [Ocorrencia_bcho] VARCHAR(5),
    [TipoMovimento_bcho] BIT,
    [ClienteVen_bcho] INT,
    [Empresa_bcho] SMALLINT,
    [ContaBanco_bcho] VARCHAR(20),
    [TipoCobranca_bcho] TINYINT,
    [NomeArquivo_bcho] VARCHAR(255),
    [DataCad_bcho] DATETIME,
    [UsrCad_bcho] VARCHAR(8),
    PRIMARY KEY ([Num_bcho])
);
CREATE TABLE [BoletoConfirmadoHistOcorrMotivo] (
    [NumBcho_bchm] INT,
    [Num_bchm] INT IDENTITY(1,1),
    [CodigoMotivo_bchm] VARCHAR(5),
    PRIMARY KEY ([Num_bchm])
);
CREATE TABLE [BoletoConfirmadoSplit] (
    [Num_bcs] INT,
    [SeuNum_bcs] BIGINT,
    [Banco_bcs] SMALLINT,
    [NumBol_bcs] INT,
    [CodPes_bcs] INT,
    [TipoRateio_bcs] TINYINT,
    [Agencia_bcs] VARCHAR(20),
    [Conta_bcs] VARCHAR(20),
    [Valor_bcs] NUMERIC(18,6),
    [ValorLiquido_bcs] NUMERIC(18,6),
    [Ocorrencia_bcs] VARCHAR(3),
    [DataCredito_bcs] DATETIME,
    [ValorCredito_bcs] NUMERIC(18,6),
    PRIMARY KEY ([Banco_bcs], [NumBol_bcs], [Num_bcs], [SeuNum_bcs])
);
CREATE TABLE [BoletoHibrido] (
    [ID_bhc] BIGINT IDENTITY(1,1),
    [Banco_bhc] SMALLINT,
    [SeuNum_bhc] BIGINT,
    [TxId_bhc] VARCHAR(36),
    [PixCopiaCola_bhc] VARCHAR(390),
    [ChavePixEmissor_bhc] VARCHAR(77),
    [DataCadastro_bhc] DATETIME,
    [UsuarioCadastro_bhc] VARCHAR(8),
    [ClienteBol_bhc] INT,
    [EmpresaPixEmissor_bhc] SMALLINT,
    [NumPadraoCob__bhc] INT,
    PRIMARY KEY ([ID_bhc])
);
CREATE TABLE [BoletoMensagemDetalhe] (
    [BancoBol_bmd] SMALLINT,
    [SeuNumBol_bmd] BIGINT,
    [Num_bmd] TINYINT,
    [Mensagem_bmd] VARCHAR(800),
    [CampoValor_bmd] VARCHAR(30)
);
CREATE TABLE [BoletoOffHistorico] (
    [Num_bhist] INT IDENTITY(1,1),
    [SeuNum_bhist] BIGINT,
    [Banco_bhist] SMALLINT,
    [DataAlt_bhist] DATETIME,
    [DataVencHist_bhist] DATETIME,
    [ValDocHist_bhist] NUMERIC(18,6),
    PRIMARY KEY ([Num_bhist])
);
CREATE TABLE [CAGED] (
    [NumCapRH_caged] INT,
    [Data_caged] DATETIME,
    [TipoEnvio_caged] TINYINT,
    [DataAdmissao_caged] DATETIME,
    [DataEnvio_caged] DATETIME,
    [UsrEnvio_caged] VARCHAR(8),
    [Empresa_Caged] SMALLINT,
    [Obra_caged] VARCHAR(5),
    [SequenciaEtx_caged] INT,
    [Sequencia_caged] INT IDENTITY(1,1),
    PRIMARY KEY ([Sequencia_caged])
);
CREATE TABLE [CAP] (
    [Codigo_cger] VARCHAR(30),
    [Desc_cger] VARCHAR(50),
    [TipoCap_Cger] TINYINT,
    [AtInat_cger] TINYINT,
    [Anexos_Cger] TINYINT,
    PRIMARY KEY ([Codigo_cger])
);
CREATE TABLE [CCordordeNexavePix] (
    [Empresa_cpix] SMALLINT,
    [Banco_cpix] SMALLINT,
    [Conta_cpix] VARCHAR(20),
    [Chave_cpix] VARCHAR(77),
    [TipoChave_cpix] TINYINT,
    [UsrCad_cpix] VARCHAR(8),
    [DataCad_cpix] DATETIME,
    PRIMARY KEY ([Banco_cpix], [Chave_cpix], [Conta_cpix], [Empresa_cpix])
);
CREATE TABLE [CCorrente] (
    [Numero_banco] SMALLINT,
    [Conta_banco] VARCHAR(20),
    [Empresa_banco] SMALLINT,
    [Descri_banco] VARCHAR(50),
    [Agencia_banco] VARCHAR(10),
    [Tipo_banco] TINYINT,
    [ConciliaAut_banco] TINYINT,
    [AtInat_banco] TINYINT,
    [Anexos_banco] TINYINT,
    [Razaoccorrente_banco] VARCHAR(25),
    [DiasExpiracaoBoleto_banco] SMALLINT,
    [UtilizaRiscoSacado_banco] BIT,
    [DiasAntecedenciaRiscoSacado_banco] TINYINT,
    [UsrCad_banco] VARCHAR(8),
    [DataCad_banco] DATETIME,
    [DataAbertura_banco] DATETIME,
    [DataFechamento_banco] DATETIME,
    [Obs_banco] VARCHAR(500),
    [DDA_Banco] BIT,
    [AplicacaoAutomatica_Banco] TINYINT,
    PRIMARY KEY ([Conta_banco], [Empresa_banco], [Numero_banco])
);
CREATE TABLE [CCorrenteDeposito] (
    [Empresa_ccd] SMALLINT,
    [NumeroBanco_ccd] SMALLINT,
    [Conta_ccd] VARCHAR(20),
    [ContaDep_ccd] VARCHAR(20),
    [ChavePixDep_ccd] VARCHAR(77),
    PRIMARY KEY ([Conta_ccd], [Empresa_ccd], [NumeroBanco_ccd])
);
CREATE TABLE [CCorrenteFaixaNum] (
    [Empresa_cfn] SMALLINT,
    [Banco_cfn] SMALLINT,
    [ContaBanco_cfn] VARCHAR(20),
    [TipoCobrancaCbp_cfn] TINYINT,
    [FaixaInicial_cfn] NUMERIC(15,0),
    [FaixaFinal_cfn] NUMERIC(15,0),
    [NumAviso_cfn] SMALLINT,
    [UsrCad_cfn] VARCHAR(8),
    [DataCad_cfn] DATETIME,
    [Num_cfn] SMALLINT,
    PRIMARY KEY ([Banco_cfn], [ContaBanco_cfn], [Empresa_cfn], [Num_cfn], [TipoCobrancaCbp_cfn])
);
CREATE TABLE [CCorrenteLocalArquivo] (
    [Empresa_cla] SMALLINT,
    [Numero_cla] SMALLINT,
    [Conta_cla] VARCHAR(20),
    [NumLocArqBancario_cla] INT,
    [UsrCad_cla] VARCHAR(8),
    [DataCad_cla] DATETIME,
    PRIMARY KEY ([Conta_cla], [Empresa_cla], [Numero_cla], [NumLocArqBancario_cla])
);
CREATE TABLE [CFOP] (
    [CodFiscal_cfop] VARCHAR(7),
    [Natureza_cfop] VARCHAR(350),
    [Tipo_cfop] SMALLINT,
    [Dest_cfop] SMALLINT,
    [AtInat_cfop] TINYINT,
    [Grupo_cfop] TINYINT,
    PRIMARY KEY ([CodFiscal_cfop])
);
CREATE TABLE [CInsOrca] (
    [Empresa_cio] SMALLINT,
    [Obra_cio] VARCHAR(5),
    [NumOrca_cio] INT,
    [Comp_cio] VARCHAR(10),
    [Ins_cio] VARCHAR(10),
    [Coef_cio] NUMERIC(22,10),
    [TIns_cio] TINYINT,
    [Preco_cio] NUMERIC(22,10),
    [Moeda_cio] VARCHAR(5),
    [DtCot_cio] DATETIME,
    [Tipo_cio] TINYINT,
    [Encargo_cio] TINYINT,
    [CategGrupo_cio] VARCHAR(30),
    [CoefProd_cio] NUMERIC(22,10),
    [CoefImProd_cio] NUMERIC(22,10),
    [DMT_cio] NUMERIC(22,10),
    [PrecoImProd_cio] NUMERIC(22,10),
    [CivilPes_cio] TINYINT,
    [Anexos_cio] TINYINT,
    [ProdEq_Cio] NUMERIC(22,10),
    [Num_cio] INT IDENTITY(1,1),
    PRIMARY KEY ([Comp_cio], [Empresa_cio], [Ins_cio], [NumOrca_cio], [Obra_cio])
);
CREATE TABLE [CInsOrcaGe] (
    [Empresa_cio] SMALLINT,
    [Obra_cio] VARCHAR(5),
    [NumOrca_cio] INT,
    [Comp_cio] VARCHAR(10),
    [Ins_cio] VARCHAR(10),
    [Coef_cio] NUMERIC(22,10),
    [TIns_cio] TINYINT,
    [Preco_cio] NUMERIC(22,10),
    [Moeda_cio] VARCHAR(5),
    [DtCot_cio] DATETIME,
    [Tipo_cio] TINYINT,
    [Encargo_cio] TINYINT,
    [CategGrupo_cio] VARCHAR(30),
    [CoefProd_cio] NUMERIC(22,10),
    [CoefImprod_cio] NUMERIC(22,10),
    [DMT_cio] NUMERIC(22,10),
    [PrecoImprod_cio] NUMERIC(22,10),
    [CivilPes_cio] TINYINT,
    [Anexos_cio] TINYINT,
    [ProdEq_cio] NUMERIC(22,10),
    [NumGe_cio] INT,
    [Num_cio] INT IDENTITY(1,1),
    PRIMARY KEY ([Comp_cio], [Empresa_cio], [Ins_cio], [NumGe_cio], [NumOrca_cio], [Obra_cio])
);
CREATE TABLE [CadastroEmpreendimento] (
    [Num_Empree] VARCHAR(50),
    [NomePre_Empree] VARCHAR(150),
    [Descricao_Empree] VARCHAR(255),
    [Obs_Empree] VARCHAR(255),
    [Status_Empree] VARCHAR(50),
    [DtEmpreendimento_Empree] DATETIME,
    [Resp_Empree] VARCHAR(50),
    [DtAnalise_Empree] DATETIME,
    [Tipo_Empree] VARCHAR(255),
    [UsrCad_Empree] VARCHAR(8),
    [DtCad_Empree] DATETIME,
    [UsrAlt_Empree] VARCHAR(8),
    [DtAlt_Empree] DATETIME,
    [Emp_Empree] SMALLINT,
    [Anexos_Empree] TINYINT,
    [UsrAprov_Empree] VARCHAR(8),
    [CodTerr_Empree] VARCHAR(20),
    PRIMARY KEY ([Emp_Empree], [Num_Empree])
);
CREATE TABLE [CadastroEmpreendimentoHist] (
    [Emp_EmpreeHist] SMALLINT,
    [NumEmpree_EmpreeHist] VARCHAR(MAX),
    [Num_EmpreeHist] INT,
    [NomePre_EmpreeHist] VARCHAR(MAX),
    [Descricao_EmpreeHist] VARCHAR(MAX),
    [Obs_EmpreeHist] VARCHAR(MAX),
    [Status_EmpreeHist] VARCHAR(MAX),
    [DtEmpreendimento_EmpreeHist] DATETIME,
    [UsrAprov_EmpreeHist] VARCHAR(MAX),
    [DtAnalise_EmpreeHist] VARCHAR(MAX),
    [Tipo_EmpreeHist] VARCHAR(MAX),
    [UsrCad_EmpreeHist] VARCHAR(MAX),
    [DtCad_EmpreeHist] DATETIME,
    [Anexos_EmpreeHist] TINYINT,
    [CodTerr_EmpreeHist] VARCHAR(MAX),
    PRIMARY KEY ([Emp_EmpreeHist], [NumEmpree_EmpreeHist], [Num_EmpreeHist])
);
CREATE TABLE [CadastroMedico] (
    [CRM_cMed] VARCHAR(20),
    [UF_cMed] VARCHAR(5),
    [Nacao_cMed] VARCHAR(5),
    [Nome_cMed] VARCHAR(60),
    [DataAlt_cMed] DATETIME,
    [UsrAlt_cMed] VARCHAR(8),
    [OrgClasse_cMed] TINYINT,
    PRIMARY KEY ([CRM_cMed], [UF_cMed])
);
CREATE TABLE [CadastroUF] (
    [Desc_uf] VARCHAR(5),
    [CodIBGE_uf] INT,
    [Nome_uf] VARCHAR(50),
    [CodNacao_uf] VARCHAR(5),
    [UsrCad_uf] VARCHAR(8),
    [DataCad_uf] DATETIME,
    [AtInat_uf] BIT,
    PRIMARY KEY ([CodNacao_uf], [Desc_uf])
);
CREATE TABLE [CaixaObra] (
    [Num_Cx] INT IDENTITY(1,1),
    [CodPes_Cx] INT,
    [Empresa_Cx] SMALLINT,
    [CodObr_Cx] VARCHAR(5),
    [NumProc_Cx] INT,
    [CodIns_Cx] VARCHAR(10),
    [Qtde_Cx] NUMERIC(18,6),
    [Preco_Cx] NUMERIC(18,6),
    [DataPgto_Cx] DATETIME,
    [Tipo_Cx] VARCHAR(1),
    [CatMovFin_Cx] VARCHAR(5),
    [CatIns_Cx] VARCHAR(30),
    [Banco_Cx] SMALLINT,
    [Conta_Cx] VARCHAR(20),
    [EntSai_Cx] TINYINT,
    [NumEntSai_Cx] INT,
    [Obs_Cx] VARCHAR(255),
    [UsrCad_Cx] VARCHAR(8),
    [DataCad_Cx] DATETIME,
    [UsrAlt_Cx] VARCHAR(8),
    [DataAlt_Cx] DATETIME,
    [Anexos_Cx] TINYINT,
    [Cap_Cx] VARCHAR(30),
    [ObraFisc_Cx] VARCHAR(5),
    [NumNfe_Cx] INT,
    [HistLanc_cx] VARCHAR(500),
    [SolReembolso_Cx] INT,
    PRIMARY KEY ([Num_Cx])
);
CREATE TABLE [CaixaProc] (
    [NumProc_CxProc] INT,
    [NumCx_CxProc] INT,
    [NumCxAdiant_CxProc] INT,
    [Origem_CxProc] TINYINT,
    [ValorProc_CxProc] NUMERIC(18,6),
    PRIMARY KEY ([NumCx_CxProc], [NumProc_CxProc])
);
CREATE TABLE [CalculoReajuste] (
    [NumCapRH_CalReaj] INT,
    [DataFolha_CalReaj] DATETIME,
    [ValLiquido_CalReaj] NUMERIC(18,6),
    [UsrCad_CalReaj] VARCHAR(8),
    [DataCad_CalReaj] DATETIME,
    [NumMovF_CalReaj] INT,
    PRIMARY KEY ([DataFolha_CalReaj], [NumCapRH_CalReaj])
);
CREATE TABLE [CampanhaDescontoAliquotas] (
    [Num_cda] INT IDENTITY(1,1),
    [NumCd_cda] INT,
    [Tipo_cda] INT,
    [TipoObra_cda] TINYINT,
    [ParcelaInicial_cda] SMALLINT,
    [ParcelaFinal_cda] SMALLINT,
    [PorcDesconto_cda] NUMERIC(18,15),
    [TipoDesconto_cda] TINYINT,
    [AteHabiteSe_cda] BIT,
    PRIMARY KEY ([Num_cda])
);
CREATE TABLE [CampanhaDescontoCategoriasDeProduto] (
    [Num_cdc] INT IDENTITY(1,1),
    [NumCd_cdc] INT,
    [CodigoCdp_cdc] VARCHAR(30),
    [DataCad_cdc] DATETIME,
    [UsrCad_cdc] VARCHAR(8),
    PRIMARY KEY ([Num_cdc])
);
CREATE TABLE [CampanhaDescontoEmpresas] (
    [NumCd_cde] INT,
    [Empresa_cde] SMALLINT,
    [DataCad_cde] DATETIME,
    [UsrCad_cde] VARCHAR(8),
    PRIMARY KEY ([Empresa_cde], [NumCd_cde])
);
CREATE TABLE [CampanhaDescontoFaixas] (
    [Num_cdf] BIGINT IDENTITY(1,1),
    [NumCd_cdf] INT,
    [Descricao_cdf] VARCHAR(500),
    [UtilizaUsuario_cdf] TINYINT,
    PRIMARY KEY ([Num_cdf])
);
CREATE TABLE [CampanhaDescontoFaixasMesesAntec] (
    [Num_cdfm] BIGINT IDENTITY(1,1),
    [NumCd_cdfm] INT,
    [NumCdf_cdfm] BIGINT,
    [TipoDesconto_cdfm] TINYINT,
    [MesInicio_cdfm] INT,
    [MesFinal_cdfm] INT,
    [Valor_cdfm] NUMERIC(18,15),
    PRIMARY KEY ([Num_cdfm])
);
CREATE TABLE [CampanhaDescontoFaixasUsuarios] (
    [NumCd_cdfu] INT,
    [NumCdf_cdfu] BIGINT,
    [Usuario_cdfu] VARCHAR(8),
    PRIMARY KEY ([NumCdf_cdfu], [NumCd_cdfu], [Usuario_cdfu])
);
CREATE TABLE [CampanhaDescontoObra] (
    [NumCd_cdo] INT,
    [Empresa_cdo] SMALLINT,
    [Obra_cdo] VARCHAR(5),
    [DataCad_cdo] DATETIME,
    [UsrCad_cdo] VARCHAR(8),
    PRIMARY KEY ([Empresa_cdo], [NumCd_cdo], [Obra_cdo])
);
CREATE TABLE [CampanhaDescontoParcelas] (
    [Num_cdp] INT IDENTITY(1,1),
    [NumCd_cdp] INT,
    [TipoPar_cdp] VARCHAR(3),
    [DataCad_cdp] DATETIME,
    [UsrCad_cdp] VARCHAR(8),
    PRIMARY KEY ([Num_cdp])
);
CREATE TABLE [CampanhaDescontoStatusCobranca] (
    [Num_cds] INT IDENTITY(1,1),
    [NumCd_cds] INT,
    [CodigoStc_cds] INT,
    [DataCad_cds] DATETIME,
    [UsrCad_cds] VARCHAR(8),
    PRIMARY KEY ([Num_cds])
);
CREATE TABLE [CampoObrigatorio] (
    [Processo_CampoObrig] SMALLINT,
    [Tabela_CampoObrig] VARCHAR(100),
    [Campo_CampoObrig] VARCHAR(100),
    [DescricaoCampo_CampoObrig] VARCHAR(200),
    [UsrAlt_CampoObrig] VARCHAR(8),
    [Fixo_CampoObrig] BIT,
    [DataAlt_CampoObrig] DATETIME,
    PRIMARY KEY ([Campo_CampoObrig], [Processo_CampoObrig], [Tabela_CampoObrig])
);
CREATE TABLE [CampoPer] (
    [Empresa_cper] SMALLINT,
    [NumProd_cper] INT,
    [Campo_cper] VARCHAR(15),
    [Desc_cper] CHAR(15),
    [Tamanho_cper] SMALLINT,
    [Ordem_cper] TINYINT,
    [Tipo_cper] VARCHAR(1),
    PRIMARY KEY ([Campo_cper], [Empresa_cper], [NumProd_cper])
);
CREATE TABLE [CanalComunicacao] (
    [Num_Ccm] INT,
    [Descr_Ccm] VARCHAR(50),
    [UsrCad_Ccm] VARCHAR(8),
    [DataCad_Ccm] DATETIME,
    [AtInat_Ccm] TINYINT,
    PRIMARY KEY ([Num_Ccm])
);
CREATE TABLE [CapRHBancoHoras] (
    [NumSeq_CapRhBH] INT,
    [NumCapRh_CapRhBH] INT,
    [DataFolha_CapRhBH] DATETIME,
    [NumBhs_CapRhBH] INT,
    [TipoLanc_CapRhBH] TINYINT,
    [Quantidade_CapRhBH] NUMERIC(18,6),
    [StatusBanco_CapRhBH] TINYINT,
    [Anexos_CapRhBH] TINYINT,
    [UsrAlt_CapRhBH] VARCHAR(8),
    [DataAlt_CapRhBH] DATETIME,
    [HorasLanc_CapRhBH] INT,
    [MinutosLanc_CapRhBH] TINYINT,
    PRIMARY KEY ([NumCapRh_CapRhBH], [NumSeq_CapRhBH])
);
CREATE TABLE [CapRHTransferencia] (
    [NumCapRH_CapRhTra] INT,
    [NumSeq_CapRhTra] INT,
    [EmpOrigem_CapRhTra] SMALLINT,
    [ObraOrigem_CapRhTra] VARCHAR(5),
    [EmpDestino_CapRhTra] SMALLINT,
    [ObraDestino_CapRhTra] VARCHAR(5),
    [DataInicio_CapRhTra] DATETIME,
    [TipoAdmOrigem_CapRhTra] TINYINT,
    [TipoAdmDestino_CapRhTra] TINYINT,
    [DataTermino_CapRhTra] DATETIME,
    [Observacao_CapRhTra] VARCHAR(255),
    [UsrAlt_CapRhTra] VARCHAR(8),
    [DataAlt_CapRhTra] DATETIME,
    [MatriculaOrigem_CapRhTra] VARCHAR(30),
    [ESocial_CapRhTra] BIT,
    [MotivoDeslig_CapRhTra] INT,
    [TipoTrans_CapRhTra] TINYINT,
    PRIMARY KEY ([NumCapRH_CapRhTra], [NumSeq_CapRhTra])
);
CREATE TABLE [CapRhAcordoContratoTrabalho] (
    [Anexo_CapRhACT] TINYINT,
    [Num_CapRhACT] INT IDENTITY(1,1),
    [Status_CapRhACT] TINYINT,
    [Empresa_CapRhACT] SMALLINT,
    [Obra_CapRhACT] VARCHAR(5),
    [NumCapRh_CapRhACT] INT,
    [TipoAdesao_CapRhACT] BIT,
    [Modalidade_CapRhACT] BIT,
    [DataComunicado_CapRhACT] DATETIME,
    [DataInicioAcordo_CapRhACT] DATETIME,
    [DataFinalAcordo_CapRhACT] DATETIME,
    [PorcAjudaCompensatoria_CapRhACT] NUMERIC(5,2),
    [PorcReducaoCargaHoraria_CapRhACT] NUMERIC(5,2),
    [DataInterrupcao_CapRhACT] DATETIME,
    [DataCancelamento_CapRhACT] DATETIME,
    [DataGeracaoBEM_CapRhACT] DATETIME,
    [NomeArquivo_CapRhACT] VARCHAR(60),
    [AjudaCompensatoria_CapRhACT] BIT,
    [DataCad_CapRhACT] DATETIME,
    [UsrCad_CapRhACT] VARCHAR(8),
    [NumMotLF_CapRhACT] INT,
    [NumLF_CapRhACT] SMALLINT,
    PRIMARY KEY ([Num_CapRhACT])
);
CREATE TABLE [CapRhAlocacao] (
    [Anexo_CapRhAloc] TINYINT,
    [Num_CapRhAloc] INT IDENTITY(1,1),
    [Empresa_CapRhAloc] SMALLINT,
    [Obra_CapRhAloc] VARCHAR(5),
    [NumCapRh_CapRhAloc] INT,
    [Qtde_CapRhAloc] NUMERIC(4,2),
    [DataCad_CapRhAloc] DATETIME,
    [UsrCad_CapRhAloc] VARCHAR(8),
    [DataFolha_CapRhAloc] DATETIME,
    PRIMARY KEY ([Num_CapRhAloc])
);
CREATE TABLE [CapRhAlocacaoConfig] (
    [Anexo_CapRhAlocC] TINYINT,
    [Num_CapRhAlocC] INT IDENTITY(1,1),
    [Empresa_CapRhAlocC] SMALLINT,
    [AlocacaoDiasTrabDesc_CapRhAlocC] TINYINT,
    [DataInicio_CapRhAlocC] DATETIME,
    [DataTermino_CapRhAlocC] DATETIME,
    [DataCad_CapRhAlocC] DATETIME,
    [UsrCad_CapRhAlocC] VARCHAR(8),
    PRIMARY KEY ([Num_CapRhAlocC])
);
CREATE TABLE [CapRhEmpresa] (
    [NumCapRh_CapEmp] INT,
    [Empresa_CapEmp] SMALLINT,
    [DataFolha_CapEmp] DATETIME,
    [Obra_CapEmp] VARCHAR(5),
    [ContabilizaPagadora_CapEmp] BIT,
    [IndicaCalculoIRRF_CapEmp] TINYINT,
    PRIMARY KEY ([DataFolha_CapEmp], [Empresa_CapEmp], [NumCapRh_CapEmp])
);
CREATE TABLE [CapRhPlanServ] (
    [Num_RhServ] INT,
    [MesFolha_RhServ] DATETIME,
    [Empresa_RhServ] SMALLINT,
    [Obra_RhServ] VARCHAR(5),
    [Item_RhServ] VARCHAR(50),
    [NumCapRH_RhServ] INT,
    [MesPl_RhServ] DATETIME,
    [Serv_RhServ] VARCHAR(10),
    [Prod_RhServ] INT,
    [Contrato_RhServ] INT,
    [Qtde_RhServ] NUMERIC(18,6),
    [DataAlt_RhServ] DATETIME,
    [UsrAlt_RhServ] VARCHAR(8),
    [NumMovF_RhServ] INT,
    PRIMARY KEY ([Num_RhServ])
);
CREATE TABLE [CapRhPlanServEst] (
    [NumRhServ_RhServEst] INT,
    [Empresa_RhServEst] SMALLINT,
    [Obra_RhServEst] VARCHAR(5),
    [Item_RhServEst] VARCHAR(50),
    [MesPl_RhServEst] DATETIME,
    [Serv_RhServEst] VARCHAR(10),
    [Prod_RhServEst] INT,
    [Contrato_RhServEst] INT,
    [Sequencia_RhServEst] VARCHAR(20),
    [Qtde_RhServEst] NUMERIC(18,6),
    PRIMARY KEY ([Contrato_RhServEst], [Empresa_RhServEst], [Item_RhServEst], [MesPl_RhServEst], [NumRhServ_RhServEst], [Obra_RhServEst], [Prod_RhServEst], [Sequencia_RhServEst], [Serv_RhServEst])
);
CREATE TABLE [CapVendaEmpresa] (
    [Empresa_cve] SMALLINT,
    [NumCcve_cve] INT,
    [Configuracao_cve] VARCHAR(50),
    [CAP_cve] VARCHAR(30),
    PRIMARY KEY ([Configuracao_cve], [Empresa_cve], [NumCcve_cve])
);
CREATE TABLE [CapacitacaoEnvolvida] (
    [NumTipCapaci_CapaciEnv] INT,
    [CodCargo_CapaciEnv] VARCHAR(5),
    PRIMARY KEY ([CodCargo_CapaciEnv], [NumTipCapaci_CapaciEnv])
);
CREATE TABLE [CargoCBO] (
    [Codigo_Cbo] VARCHAR(10),
    [Descricao_Cbo] VARCHAR(150),
    [Anexos_Cbo] TINYINT,
    PRIMARY KEY ([Codigo_Cbo])
);
CREATE TABLE [Cargos] (
    [Cod_cad] VARCHAR(5),
    [Descr_cad] VARCHAR(255),
    [Anexos_cad] TINYINT,
    [Atributos_cad] NTEXT,
    [UsrCad_cad] VARCHAR(8),
    [DataCad_cad] DATETIME,
    [UsrAlt_cad] VARCHAR(8),
    [DataAlt_cad] DATETIME,
    [AtInat_Cad] TINYINT,
    [CodCbo_Cad] VARCHAR(10),
    PRIMARY KEY ([Cod_cad])
);
CREATE TABLE [CartaCorrecaoElet] (
    [Empresa_cce] SMALLINT,
    [NumNf_cce] INT,
    [NumSeqCorrecao_cce] SMALLINT,
    [CartaCorrecao_cce] VARCHAR(1000),
    [DataCorrecao_cce] DATETIME,
    [ArquivoXML_cce] NTEXT,
    PRIMARY KEY ([Empresa_cce], [NumNf_cce])
);
CREATE TABLE [CatAgenteCausaAcid] (
    [NumCapRH_agAcid] INT,
    [NumCat_agAcid] INT,
    [CodAgente_agAcid] VARCHAR(20),
    [TipoAgente_agAcid] SMALLINT,
    [DataAlt_agAcid] DATETIME,
    [UsrAlt_agAcid] VARCHAR(8),
    PRIMARY KEY ([CodAgente_agAcid], [NumCapRH_agAcid], [NumCat_agAcid], [TipoAgente_agAcid])
);
CREATE TABLE [CatParteAcidente] (
    [NumCapRH_pAcid] INT,
    [NumCat_pAcid] INT,
    [CodParte_pAcid] VARCHAR(20),
    [TipoParte_pAcid] SMALLINT,
    [DataAlt_pAcid] DATETIME,
    [UsrAlt_pAcid] VARCHAR(8),
    [Lateralidade_pAcid] TINYINT,
    PRIMARY KEY ([CodParte_pAcid], [NumCapRH_pAcid], [NumCat_pAcid], [TipoParte_pAcid])
);
CREATE TABLE [CatTrabalho] (
    [Codigo_Ctrab] VARCHAR(2),
    [Descricao_Ctrab] VARCHAR(500),
    [UsrAlt_Ctrab] VARCHAR(8),
    [DataAlt_Ctrab] DATETIME,
    PRIMARY KEY ([Codigo_Ctrab])
);
CREATE TABLE [CatViabComposicao] (
    [CodCatComp_cvcomp] VARCHAR(30),
    [CodCatViab_cvcomp] VARCHAR(30),
    [Porc_cvcomp] NUMERIC(18,6),
    PRIMARY KEY ([CodCatComp_cvcomp], [CodCatViab_cvcomp])
);
CREATE TABLE [CatViabProd] (
    [CodCatViab_cvp] VARCHAR(30),
    [CatProd_cvp] VARCHAR(30),
    [Porc_cvp] NUMERIC(18,6),
    PRIMARY KEY ([CatProd_cvp], [CodCatViab_cvp])
);
CREATE TABLE [CatViabTipo] (
    [CodCatViab_cvt] VARCHAR(30),
    [CatTipoMov_cvt] VARCHAR(30),
    [Porc_cvt] NUMERIC(18,6),
    PRIMARY KEY ([CatTipoMov_cvt], [CodCatViab_cvt])
);
CREATE TABLE [CategComentAtendimentoUAUWEB] (
    [NumCfgAtdWeb_CatAtdWeb] INT,
    [CodComentario_CatAtdWeb] VARCHAR(30),
    PRIMARY KEY ([CodComentario_CatAtdWeb], [NumCfgAtdWeb_CatAtdWeb])
);
CREATE TABLE [CategComentTipoAtendimento] (
    [NumCger_ccta] VARCHAR(30),
    [TipoAtendimento_ccta] TINYINT,
    [DataCad_ccta] DATETIME,
    [UsrCad_ccta] VARCHAR(8),
    PRIMARY KEY ([NumCger_ccta], [TipoAtendimento_ccta])
);
CREATE TABLE [CategSet] (
    [Num_CatSet] INT,
    [CodCatViab_CatSet] VARCHAR(30),
    [NumSet_CatSet] SMALLINT,
    [NumContEmpree_CatSet] VARCHAR(40),
    [CodEmpree_Set] VARCHAR(50),
    [Emp_CatSet] SMALLINT,
    [CalcViab_CatSet] TINYINT,
    [Porc_CatSet] NUMERIC(18,6),
    [Anexos_CatSet] TINYINT,
    [UsrAlt_CatSet] VARCHAR(8),
    [DtAlt_CatSet] DATETIME,
    [CalcPerm_CatSet] BIT,
    [Custo_CatSet] VARCHAR(1),
    [Tipo_CatSet] TINYINT,
    [DistrProporcional_CatSet] BIT,
    [VGV_CatSet] BIT,
    PRIMARY KEY ([Num_CatSet])
);
CREATE TABLE [CategoriaEquipamento] (
    [Codigo_CatEqu] INT,
    [DescCategoria_CatEqu] VARCHAR(40),
    [DataAlt_CatEqu] DATETIME,
    [UsrAlt_CatEqu] VARCHAR(8),
    PRIMARY KEY ([Codigo_CatEqu])
);
CREATE TABLE [CategoriaSegmento] (
    [Num_seg] INT,
    [Desc_seg] VARCHAR(50),
    [AtInat_seg] BIT,
    [DataCad_seg] DATETIME,
    [UsrCad_seg] VARCHAR(8),
    PRIMARY KEY ([Num_seg])
);
CREATE TABLE [CategoriaStatusUnidadePer] (
    [Num_csup] INT,
    [Desc_csup] VARCHAR(50),
    [StatusVendidoUnid_csup] INT,
    [AtInat_csup] BIT,
    [DataCad_csup] DATETIME,
    PRIMARY KEY ([Num_csup])
);
CREATE TABLE [CategoriasDeComentario] (
    [Codigo_cger] VARCHAR(30),
    [Desc_cger] VARCHAR(50),
    [Anexos_Cger] TINYINT,
    [CodCategPai_cger] VARCHAR(30),
    [UsrCad_cger] VARCHAR(8),
    [DataCad_cger] DATETIME,
    [AtInat_cger] TINYINT,
    [NumVcwf_CGer] INT,
    [GerarAvaliacao_cger] BIT,
    PRIMARY KEY ([Codigo_cger])
);
CREATE TABLE [CategoriasDeComposicao] (
    [Codigo_cger] VARCHAR(30),
    [Desc_cger] VARCHAR(50),
    [Anexos_Cger] TINYINT,
    [AtInat_cger] TINYINT,
    PRIMARY KEY ([Codigo_cger])
);
CREATE TABLE [CategoriasDeInsumo] (
    [Codigo_cger] VARCHAR(30),
    [Desc_cger] VARCHAR(50),
    [Anexos_Cger] TINYINT,
    [AtInat_cger] TINYINT,
    PRIMARY KEY ([Codigo_cger])
);
CREATE TABLE [CategoriasDeMovFin] (
    [Codigo_cmf] VARCHAR(5),
    [Desc_cmf] VARCHAR(50),
    [AtInat_cmf] TINYINT,
    [Anexos_cmf] TINYINT,
    PRIMARY KEY ([Codigo_cmf])
);
CREATE TABLE [CategoriasDeNConf] (
    [Codigo_cger] VARCHAR(30),
    [Desc_cger] VARCHAR(50),
    [Anexos_cger] TINYINT,
    [CodCategPai_cger] VARCHAR(30),
    [UsrCad_cger] VARCHAR(8),
    [DataCad_cger] DATETIME,
    [AtInat_cger] TINYINT,
    [NumVcwf_cger] INT,
    PRIMARY KEY ([Codigo_cger])
);
CREATE TABLE [CategoriasDeProduto] (
    [Codigo_cger] VARCHAR(30),
    [Desc_cger] VARCHAR(50),
    [Anexos_Cger] TINYINT,
    [AtInat_cger] TINYINT,
    PRIMARY KEY ([Codigo_cger])
);
CREATE TABLE [CategoriasDeTipoDeMovimentacao] (
    [Codigo_cger] VARCHAR(30),
    [Desc_cger] VARCHAR(50),
    [Anexos_Cger] TINYINT,
    [AtInat_cger] BIT,
    PRIMARY KEY ([Codigo_cger])
);
CREATE TABLE [CategoriasPrecoProd] (
    [NumProd_cpp] INT,
    [Codigo_cpp] VARCHAR(5),
    [Data_cpp] DATETIME,
    [Valor_cpp] NUMERIC(18,6),
    [Login_cpp] VARCHAR(8),
    [Quando_cpp] DATETIME,
    [Empresa_cpp] SMALLINT,
    PRIMARY KEY ([Codigo_cpp], [Data_cpp], [Empresa_cpp], [NumProd_cpp])
);
CREATE TABLE [CategoriasViabilidade] (
    [CodCatViab_cviab] VARCHAR(30),
    [Desc_cviab] VARCHAR(50),
    [Custo_cviab] VARCHAR(1),
    [Tipo_cviab] TINYINT,
    [Porc_cviab] NUMERIC(18,6),
    [UsrCad_cviab] VARCHAR(8),
    [DataCad_cviab] DATETIME,
    [UsrAlt_cviab] VARCHAR(8),
    [DataAlt_cviab] DATETIME,
    [Anexos_cviab] TINYINT,
    [VGV_cviab] BIT,
    [AtInat_cviab] BIT,
    PRIMARY KEY ([CodCatViab_cviab])
);
CREATE TABLE [CategoriasdeAplicacao] (
    [CodCategAplic_capl] SMALLINT,
    [Descr_capl] VARCHAR(50),
    [Anexos_capl] TINYINT,
    PRIMARY KEY ([CodCategAplic_capl])
);
CREATE TABLE [CessaoRecebiveisGrupoCobranca] (
    [Id_crgc] INT IDENTITY(1,1),
    [Descricao_crgc] VARCHAR(100),
    [Comprador_crgc] INT,
    [UsrCad_crgc] VARCHAR(8),
    [DataCad_crgc] DATETIME,
    [Ativo_crgc] BIT,
    [Anexos_crgc] TINYINT,
    PRIMARY KEY ([Id_crgc])
);
CREATE TABLE [CessaoRecebiveisGrupoCobrancaObra] (
    [Id_crgco] INT IDENTITY(1,1),
    [IdCrgc_crgco] INT,
    [Empresa_crgco] SMALLINT,
    [Obra_crgco] VARCHAR(5),
    [NumPcbPix_crgco] INT,
    [NumPcbAvulso_crgco] INT,
    [NumPcbRemessa_crgco] INT,
    [NumTerminal_crgco] INT,
    [UsrCad_crgco] VARCHAR(8),
    [DataCad_crgco] DATETIME,
    PRIMARY KEY ([Id_crgco])
);
CREATE TABLE [CheqEmissao] (
    [Empresa_chq] SMALLINT,
    [NumBank_Chq] SMALLINT,
    [Num_Chq] VARCHAR(15),
    [Valor_Chq] NUMERIC(18,6),
    [Conta_Chq] VARCHAR(20),
    [Data_Chq] DATETIME,
    [Nominal_Chq] VARCHAR(150),
    [Tipo_Chq] VARCHAR(30),
    [Obra_Chq] VARCHAR(5),
    [NumProc_Chq] INT,
    [NumParc_Chq] SMALLINT,
    [QuantProc_Chq] SMALLINT,
    [Status_Chq] TINYINT,
    [Pago_Chq] TINYINT,
    [DataComp_Chq] DATETIME,
    [ValorComp_Chq] NUMERIC(18,6),
    [CodForn_Chq] INT,
    [Anexos_chq] TINYINT,
    PRIMARY KEY ([Conta_Chq], [Empresa_chq], [NumBank_Chq], [Num_Chq], [Valor_Chq])
);
CREATE TABLE [CidadeDePara] (
    [NumCid_Ciddp] INT,
    [CodigoExterno_Ciddp] VARCHAR(40),
    [UsrAlt_Ciddp] VARCHAR(8),
    [DataAlt_Ciddp] DATETIME,
    [Tipo_Ciddp] TINYINT,
    PRIMARY KEY ([NumCid_Ciddp], [Tipo_Ciddp])
);
CREATE TABLE [Cidades] (
    [Num_cid] INT,
    [Desc_cid] VARCHAR(50),
    [DescUF_cid] VARCHAR(5),
    [CodIBGE_cid] VARCHAR(18),
    [UsrCad_cid] VARCHAR(8),
    [DataCad_cid] DATETIME,
    [CodNacao_cid] VARCHAR(5),
    [CodDIMOB_Cid] VARCHAR(18),
    [CodMunicipio_cid] VARCHAR(18),
    [AtInat_cid] BIT,
    [CodSIAF_cid] VARCHAR(18),
    [CodigoDNE_cid] INT,
    [AmbienteEmissaoNFSe_cid] TINYINT,
    PRIMARY KEY ([Num_cid])
);
CREATE TABLE [ClassificacaoTributaria] (
    [Num_ct] INT IDENTITY(1,1),
    [NumST_ct] INT,
    [Codigo_ct] VARCHAR(6),
    [Descricao_ct] VARCHAR(1200),
    [AtInat_ct] TINYINT,
    [UsrCad_ct] VARCHAR(8),
    [DataCad_ct] DATETIME,
    [PorcentReducaoCBS_ct] NUMERIC(18,15),
    [PorcentReducaoIBS_ct] NUMERIC(18,15),
    [TributacaoRegular_ct] BIT,
    [TipoAliquota_ct] TINYINT,
    PRIMARY KEY ([Num_ct])
);
CREATE TABLE [CntDesembolso] (
    [Empresa_cd] SMALLINT,
    [Obra_cd] VARCHAR(5),
    [Mes_cd] DATETIME,
    [Valor_cd] NUMERIC(18,6),
    [Anexos_cd] TINYINT,
    PRIMARY KEY ([Empresa_cd], [Mes_cd], [Obra_cd])
);
CREATE TABLE [CobrancaCarteira] (
    [Banco_cbc] SMALLINT,
    [TipoCobranca_cbc] TINYINT,
    [Carteira_cbc] VARCHAR(6),
    [Descr_cbc] VARCHAR(100),
    [ImprimeBol_cbc] TINYINT,
    [StatusArquivo_cbc] TINYINT,
    [StatusImpres_cbc] TINYINT,
    [Registrada_cbc] TINYINT,
    PRIMARY KEY ([Banco_cbc], [Carteira_cbc], [TipoCobranca_cbc])
);
CREATE TABLE [CobrancaCompartilhada] (
    [Num_ccp] INT,
    [CodPesPcb_ccp] INT,
    [AgenciaPcb_ccp] VARCHAR(10),
    [ContaPcb_ccp] VARCHAR(20),
    [PorcComp_ccp] NUMERIC(18,6),
    [DataCad_ccp] DATETIME,
    [UsrCad_ccp] VARCHAR(8),
    [NumCbc_ccp] INT,
    [BancoPcb_ccp] SMALLINT,
    [EmpresaBanco_ccp] SMALLINT,
    [CapCredito_ccp] VARCHAR(30),
    [ObraCredito_ccp] VARCHAR(5),
    [CodReceptor_ccp] VARCHAR(20),
    PRIMARY KEY ([NumCbc_ccp], [Num_ccp])
);
CREATE TABLE [CobrancaCompartilhadaConf] (
    [Num_cbc] INT,
    [EmpresaBanco_cbc] SMALLINT,
    [NumeroBanco_cbc] SMALLINT,
    [ContaBanco_cbc] VARCHAR(20),
    PRIMARY KEY ([Num_cbc])
);
CREATE TABLE [CobrancaPadrao] (
    [Banco_cbp] SMALLINT,
    [TipoCobranca_cbp] TINYINT,
    [DescrPadrao_cbp] VARCHAR(50),
    [Status_cbp] TINYINT,
    PRIMARY KEY ([Banco_cbp], [TipoCobranca_cbp])
);
CREATE TABLE [CobrancaPadraoOcorrencias] (
    [Banco_cpo] SMALLINT,
    [TipoCobranca_cpo] TINYINT,
    [CodigoOcorrencia_cpo] VARCHAR(5),
    [Tipo_cpo] BIT,
    [Descricao_cpo] VARCHAR(150),
    PRIMARY KEY ([Banco_cpo], [CodigoOcorrencia_cpo], [TipoCobranca_cpo], [Tipo_cpo])
);
CREATE TABLE [CobrancaPadraoOcorrenciasMotivo] (
    [Banco_cpom] SMALLINT,
    [TipoCobranca_cpom] TINYINT,
    [CodigoOcorrencia_cpom] VARCHAR(5),
    [Tipo_cpom] BIT,
    [CodigoMotivo_cpom] VARCHAR(5),
    [Descricao_cpom] VARCHAR(150),
    PRIMARY KEY ([Banco_cpom], [CodigoMotivo_cpom], [CodigoOcorrencia_cpom], [TipoCobranca_cpom], [Tipo_cpom])
);
CREATE TABLE [CodFiscal] (
    [CodFisc_cf] VARCHAR(10),
    [Natureza_cf] VARCHAR(150),
    [Anexos_cf] TINYINT,
    [UsrCad_cf] VARCHAR(8),
    [DataCad_cf] DATETIME,
    [AtInat_cf] TINYINT,
    PRIMARY KEY ([CodFisc_cf])
);
CREATE TABLE [CodIRRF] (
    [Cod_IRRF] VARCHAR(4),
    [Descricao_IRRF] VARCHAR(70),
    PRIMARY KEY ([Cod_IRRF])
);
CREATE TABLE [CodigoImposto] (
    [NumImp_Cimp] INT,
    [CodImposto_Cimp] VARCHAR(10),
    [Descr_Cimp] VARCHAR(255),
    [DataCad_Cimp] DATETIME,
    [UsrCad_Cimp] VARCHAR(8),
    [AtInat_Cimp] TINYINT,
    [Variacao_Cimp] VARCHAR(3),
    [Periodicidade_Cimp] VARCHAR(2),
    [DebitoScpInc_Cimp] TINYINT,
    [Num_Cimp] INT IDENTITY(1,1),
    [CodFornProc_Cimp] INT,
    [NominalProc_Cimp] VARCHAR(150),
    [CodTv_Cimp] VARCHAR(5),
    [CodigoCMF_Cimp] VARCHAR(5),
    [HistLanc_Cimp] VARCHAR(500),
    [HistLancPago_Cimp] VARCHAR(500),
    [FornProcPrincipal_Cimp] BIT,
    [TipoPgto_Cimp] TINYINT,
    [RegTributario_Cimp] TINYINT,
    [CapImpostoReceita_cimp] VARCHAR(30),
    [HistLancTxAdm_Cimp] VARCHAR(500),
    [NumCidade_Cimp] INT,
    [EnviarDCTF_Cimp] BIT,
    [CAPReceitaVenda_cimp] VARCHAR(30),
    [HistLancReceitaVenda_cimp] VARCHAR(500),
    PRIMARY KEY ([Num_Cimp])
);
CREATE TABLE [CodigoImpostoItemProcesso] (
    [NumCimp_cimpi] INT,
    [CodIns_cimpi] VARCHAR(10),
    [Tipo_cimpi] TINYINT,
    [Cap_cimpi] VARCHAR(30),
    PRIMARY KEY ([CodIns_cimpi], [NumCimp_cimpi])
);
CREATE TABLE [CodigoServicoFiscalContribuinte] (
    [Num_csfc] INT IDENTITY(1,1),
    [NumCsf_csfc] INT,
    [PorcBaseCalculoISS_csfc] NUMERIC(18,6),
    [PorcISS_csfc] NUMERIC(18,6),
    [DeduzirNfISS_csfc] BIT,
    [Empresa_csfc] SMALLINT,
    PRIMARY KEY ([Num_csfc])
);
CREATE TABLE [CodigoServicoFiscalPessoa] (
    [NumCsf_csfp] INT,
    [CodPes_csfp] INT,
    [PorcBaseCalculoISS_csfp] NUMERIC(18,6),
    [PorcISS_csfp] NUMERIC(18,6),
    [DeduzirNfISS_csfp] BIT,
    [PorcBaseCalculoIRRF_csfp] NUMERIC(18,6),
    [PorcIRRF_csfp] NUMERIC(18,6),
    [DeduzirNfIRRF_csfp] BIT,
    [ReterINSSMenorQueMinimo_csfp] BIT,
    [PorcBaseCalculoINSS_csfp] NUMERIC(18,6),
    [PorcINSS_csfp] NUMERIC(18,6),
    [DeduzirNfINSS_csfp] BIT,
    [PorcBaseCalculoPIS_csfp] NUMERIC(18,6),
    [PorcPIS_csfp] NUMERIC(18,6),
    [DeduzirNfPIS_csfp] BIT,
    [PorcBaseCalculoCOFINS_csfp] NUMERIC(18,6),
    [PorcCOFINS_csfp] NUMERIC(18,6),
    [DeduzirNfCOFINS_csfp] BIT,
    [PorcBaseCalculoCSLL_csfp] NUMERIC(18,6),
    [PorcCSLL_csfp] NUMERIC(18,6),
    [DeduzirNfCSLL_csfp] BIT,
    [PorcBaseCalculoINSSAdicional_csfp] NUMERIC(18,6),
    [PorcINSSAdicional_csfp] NUMERIC(18,6),
    [DeduzirNfINSSAdicional_csfp] BIT,
    [TipoINSSAdicional_csfp] TINYINT,
    PRIMARY KEY ([CodPes_csfp], [NumCsf_csfp])
);
CREATE TABLE [CombEquipamento] (
    [CodTComb_Cequ] VARCHAR(5),
    [NumPatEqu_Cequ] INT,
    PRIMARY KEY ([CodTComb_Cequ], [NumPatEqu_Cequ])
);
CREATE TABLE [ComentFornCot] (
    [Empresa_cfc] SMALLINT,
    [NumCot_cfc] INT,
    [CodForn_cfc] INT,
    [NumCondPgto_cfc] TINYINT,
    [TipoComent_cfc] TINYINT,
    [DtVencIni_cfc] DATETIME,
    [EfetPgtoParc_cfc] TINYINT,
    [QtdeParc_cfc] SMALLINT,
    [IntevParc_cfc] SMALLINT,
    [ObsPgto_cfc] VARCHAR(300),
    [ObsEntrega_cfc] VARCHAR(300),
    [TipoPgto_cfc] TINYINT,
    [TemFrete_cfc] TINYINT,
    [DiaIniVenc_cfc] INT,
    [QtdeEnt_cfc] TINYINT,
    [IntervEnt_cfc] SMALLINT,
    [TipoCarencia_cfc] TINYINT,
    [QtdeDiasEntr_cfc] SMALLINT,
    [ObsEntregaPersonalizada_cfc] BIT,
    [ObsPgtoPersonalizada_cfc] BIT,
    PRIMARY KEY ([CodForn_cfc], [Empresa_cfc], [NumCondPgto_cfc], [NumCot_cfc], [TipoComent_cfc])
);
CREATE TABLE [Comentario] (
    [NumDoc_Com] VARCHAR(100),
    [User_Com] VARCHAR(8),
    [DataHora_Com] DATETIME,
    [Tipo_Com] TINYINT,
    [UsrLogin_Com] VARCHAR(255),
    [CodGrupo_Com] VARCHAR(255),
    [Empresa_Com] SMALLINT,
    [Comentario_Com] NTEXT,
    [Categoria_Com] VARCHAR(30),
    [Excluido_Com] TINYINT,
    PRIMARY KEY ([CodGrupo_Com], [DataHora_Com], [NumDoc_Com], [Tipo_Com], [User_Com], [UsrLogin_Com])
);
CREATE TABLE [Comissao] (
    [Descr_com] VARCHAR(50),
    [Padrao_com] TINYINT,
    [DataCad_com] DATETIME,
    [UsrCad_com] VARCHAR(8),
    [ValidarTotComissao_com] TINYINT,
    [Num_com] INT IDENTITY(1,1),
    [NumCfc_com] INT,
    [DataInicio_com] DATETIME,
    [DataTermino_com] DATETIME,
    [AtInat_com] TINYINT,
    [FaixaInicial_com] SMALLINT,
    [FaixaFinal_com] SMALLINT,
    [Excepcional_com] TINYINT,
    [BloquearBonificacao_com] TINYINT,
    PRIMARY KEY ([Num_com])
);
CREATE TABLE [ComissaoDistribuicao] (
    [CodHrq_cob] INT,
    [CodCargo_cob] VARCHAR(MAX),
    [NumCom_cob] INT,
    [CodPrimeiroIntegrante_cob] INT,
    [Tipo_cob] TINYINT,
    [GerarProcesso_cob] TINYINT,
    [PgtoDireto_cob] TINYINT,
    [GerarComissao_cob] BIT,
    [RegraLiberacao_cob] TINYINT,
    [Valor_cob] FLOAT,
    PRIMARY KEY ([CodHrq_cob], [CodCargo_cob], [NumCom_cob])
);
CREATE TABLE [ComissaoFormasCalculo] (
    [Num_cfc] INT IDENTITY(1,1),
    [Tipo_cfc] SMALLINT,
    [Descr_cfc] VARCHAR(50),
    [Valor_cfc] NUMERIC(18,6),
    [UsrCad_cpc] VARCHAR(8),
    [DataCad_cpc] DATETIME,
    [AtInat_cfc] TINYINT,
    PRIMARY KEY ([Num_cfc])
);
CREATE TABLE [ComissaoObra] (
    [Empresa_cob] SMALLINT,
    [Obra_cob] VARCHAR(5),
    [NumCom_cob] INT,
    [DataCad_cob] DATETIME,
    [UsrCad_cob] VARCHAR(8),
    PRIMARY KEY ([Empresa_cob], [NumCom_cob], [Obra_cob])
);
CREATE TABLE [ComissaoParcelamento] (
    [CodCargo_cop] VARCHAR(5),
    [CodHrq_cop] INT,
    [NumParcel_cop] INT,
    [PorcentRec_cop] NUMERIC(18,6),
    [PorcentParcCom_cop] NUMERIC(18,6),
    [NumCom_cop] INT,
    [NumParcelaVenda_cop] INT,
    [FormaLiberacao_cop] TINYINT,
    [CodPrimeiroIntegrante_cop] INT,
    [CodStatusEscritura_cop] INT,
    [TipoPar_cop] VARCHAR(3),
    [ParcelamentoAut_cop] TINYINT
);
CREATE TABLE [ComissaoParcelasCalculo] (
    [NumCfc_cpc] INT,
    [Num_cpc] INT IDENTITY(1,1),
    [TipoPar_cpc] VARCHAR(3),
    [Tipo_cpc] TINYINT,
    [Valor_cpc] NUMERIC(18,6),
    [NumParc_cpc] SMALLINT,
    [UsrCad_cpc] VARCHAR(8),
    [DataCad_cpc] DATETIME,
    PRIMARY KEY ([NumCfc_cpc], [Num_cpc])
);
CREATE TABLE [ComissaoParcelasDesconsiderar] (
    [Num_cpd] INT IDENTITY(1,1),
    [NumCfc_cpd] INT,
    [TipoPar_cpd] VARCHAR(3),
    [UsrCad_cpd] VARCHAR(8),
    [DataCad_cpd] DATETIME,
    PRIMARY KEY ([NumCfc_cpd], [Num_cpd], [TipoPar_cpd])
);
CREATE TABLE [ComissaoProduto] (
    [NumCom_cpr] INT,
    [NumProd_cpr] INT,
    [DataCad_cpr] DATETIME,
    [UsrCad_cpr] VARCHAR(8),
    PRIMARY KEY ([NumCom_cpr], [NumProd_cpr])
);
CREATE TABLE [ComissaoUnidadePer] (
    [NumCom_cup] INT,
    [EmpresaUnid_cup] SMALLINT,
    [ProdUnid_cup] INT,
    [NumPerUnid_cup] INT,
    [DataCad_cup] DATETIME,
    [UsrCad_cup] VARCHAR(8),
    PRIMARY KEY ([EmpresaUnid_cup], [NumCom_cup], [NumPerUnid_cup], [ProdUnid_cup])
);
CREATE TABLE [CompIns] (
    [Empresa_cins] SMALLINT,
    [Obra_cins] VARCHAR(5),
    [Item_cins] VARCHAR(50),
    [Mes_cins] DATETIME,
    [Comp_cins] VARCHAR(10),
    [Prod_cins] INT,
    [Contrato_cins] INT,
    [Ins_cins] VARCHAR(10),
    [Coef_cins] NUMERIC(27,15),
    [CoefOri_cins] NUMERIC(27,15),
    [Preco_cins] NUMERIC(27,15),
    [Anexos_Cins] TINYINT,
    [EmpresaI_Cins] SMALLINT,
    [PrecoSaldo_Cins] NUMERIC(27,15),
    [PrecoRealizado_Cins] NUMERIC(27,15),
    [ValorComp_cins] NUMERIC(18,6),
    [ValorAjuste_Cins] NUMERIC(18,6),
    [ValorEstorno_Cins] NUMERIC(18,6),
    PRIMARY KEY ([Comp_cins], [Contrato_cins], [Empresa_cins], [Ins_cins], [Item_cins], [Mes_cins], [Obra_cins], [Prod_cins])
);
CREATE TABLE [Composicoes] (
    [Cod_comp] VARCHAR(10),
    [Descr_comp] VARCHAR(255),
    [Unid_comp] VARCHAR(5),
    [Prod_comp] NUMERIC(18,6),
    [Obrig_comp] TINYINT,
    [Acab_comp] TINYINT,
    [Custo_comp] VARCHAR(1),
    [Status_comp] TINYINT,
    [UsrCad_comp] VARCHAR(8),
    [CivilPes_comp] TINYINT,
    [AtInat_comp] TINYINT,
    [DataCad_comp] DATETIME,
    [UsrAlt_comp] VARCHAR(8),
    [DataAlt_comp] DATETIME,
    [Anexos_Comp] TINYINT,
    [Categ_comp] VARCHAR(30),
    [Cap_Comp] VARCHAR(30),
    [NCM_comp] VARCHAR(8),
    [CapEstorno_comp] VARCHAR(30),
    [NumApi_comp] SMALLINT,
    [NumCsf_comp] INT,
    [CEST_comp] VARCHAR(7),
    [CapTransacaoFin_comp] VARCHAR(30),
    [CategMovFin_comp] VARCHAR(5),
    [PorcTolEntrega_comp] NUMERIC(5,2),
    [PorcTotPrecoUnit_comp] NUMERIC(5,2),
    [PorcTotPrecoUnitReducao_comp] NUMERIC(5,2),
    PRIMARY KEY ([Cod_comp])
);
CREATE TABLE [CompInsMatriz] (
    [Empresa_CinsM] SMALLINT,
    [Obra_CinsM] VARCHAR(5),
    [Item_CInsM] VARCHAR(50),
    [Serv_CInsM] VARCHAR(10),
    [Prod_CInsM] INT,
    [Contrato_CInsM] INT,
    [Ins_CinsM] VARCHAR(10),
    [Coef_CinsM] NUMERIC(18,6),
    [Preco_CInsM] NUMERIC(18,6),
    [UsrCad_CinsM] VARCHAR(8),
    [DataCad_CInsM] DATETIME,
    [UsrAlt_CInsM] VARCHAR(8),
    [DataAlt_CInsM] DATETIME,
    [Anexos_CInsM] TINYINT,
    PRIMARY KEY ([Contrato_CInsM], [Empresa_CinsM], [Ins_CinsM], [Item_CInsM], [Obra_CinsM], [Prod_CInsM], [Serv_CInsM])
);
CREATE TABLE [ComposicoesSGQ] (
    [CodComp_comp] VARCHAR(10),
    [Crite_comp] VARCHAR(255),
    [Tipo_comp] VARCHAR(255),
    [Iden_comp] VARCHAR(255),
    [Orienta_comp] VARCHAR(255),
    [Obs_comp] VARCHAR(255),
    [Verifi_comp] TINYINT,
    [Controlar_Comp] BIT
);
CREATE TABLE [CondicaoAmbientalTrabalho] (
    [Num_cAmbTrab] INT IDENTITY(1,1),
    [NumGExp_cAmbTrab] INT,
    [NumCapRH_cAmbTrab] INT,
    [DataInicio_cAmbTrab] DATETIME,
    [DescrAtivDes_cAmbTrab] VARCHAR(999),
    [TipoEstabAmb_cAmbTrab] TINYINT,
    [CodEmp_cAmbTrab] SMALLINT,
    [CodObra_cAmbTrab] VARCHAR(5),
    [Anexo_cAmbTrab] TINYINT,
    [UsrAlt_cAmbTrab] VARCHAR(8),
    [DataAlt_cAmbTrab] DATETIME,
    PRIMARY KEY ([Num_cAmbTrab])
);
CREATE TABLE [ConfigAprovacaoGrupoDeEmpresa] (
    [CodGrpEmp_caep] VARCHAR(30),
    [NumAprovacaoContrato_caep] TINYINT,
    [NumAprovacaoMedicao_caep] TINYINT,
    [NumAprovacaoSolicitacaoPgto_caep] TINYINT,
    [NumAprovacaoEmissaoPgto_caep] TINYINT,
    [NumAprovacaoItensPedido_caep] TINYINT,
    [NumAprovacaoSimulacao_caep] TINYINT,
    [NumAprovacaoCotacaoPorObra_caep] TINYINT,
    [NumAprovacaoItensExtrapolados_caep] TINYINT,
    [NumAprovacaoRequisicao_caep] TINYINT,
    [UtilizarAprovacoes_caep] TINYINT,
    [NumAprovFechaCompra_caep] TINYINT,
    [NumAprovacaoFatDireto_caep] TINYINT
);
CREATE TABLE [ConfigAprovacaoGruposDeObra] (
    [CodGrpObra_caeo] VARCHAR(30),
    [NumAprovacaoContrato_caeo] TINYINT,
    [NumAprovacaoMedicao_caeo] TINYINT,
    [NumAprovacaoSolicitacaoPgto_caeo] TINYINT,
    [NumAprovacaoItensPedido_caeo] TINYINT,
    [NumAprovacaoCotacaoPorObra_caeo] TINYINT,
    [NumAprovacaoItensExtrapolados_caeo] TINYINT,
    [NumAprovacaoRequisicao_caeo] TINYINT,
    [UtilizarAprovacoes_caeo] TINYINT,
    [NumAprovFechaCompra_caeo] TINYINT,
    [AlterarParcialContAprov_caeo] TINYINT,
    [NumAprovacaoFatDireto_caeo] TINYINT,
    PRIMARY KEY ([CodGrpObra_caeo])
);
CREATE TABLE [ConfigAtendimentoAutomatico] (
    [NumAcao_caa] INT,
    [CodigoCger_caa] VARCHAR(30),
    [NumCcm_caa] INT,
    [GerarAtdEncerrado_caa] BIT,
    [DescrAtd_caa] VARCHAR(4000),
    [UsrResp_caa] VARCHAR(8),
    PRIMARY KEY ([NumAcao_caa])
);
CREATE TABLE [ConfigAtendimentoUAUWEB] (
    [Num_CfgAtdWeb] INT IDENTITY(1,1),
    [AtInat_CfgAtdWeb] TINYINT,
    [UsrResp_CfgAtdWeb] VARCHAR(8),
    [NumCanalComunicacao_CfgAtdWeb] INT,
    [PermiteAcompanhamento_CfgAtdWeb] BIT,
    [RetorAten_CfgAtdWeb] BIT,
    [VisualizaAtendCategUauWeb_CfgAtdWeb] BIT,
    PRIMARY KEY ([Num_CfgAtdWeb])
);
CREATE TABLE [ConfigAvaliacaoAtendimento] (
    [Num_caa] TINYINT,
    [UsrAlt_caa] VARCHAR(8),
    [Mensagem_caa] NTEXT,
    [AtInat_caa] TINYINT,
    [DataAlt_caa] DATETIME,
    [EmailRemetenteCorp_caa] VARCHAR(150),
    [EmailCco_caa] VARCHAR(150),
    PRIMARY KEY ([Num_caa])
);
CREATE TABLE [ConfigCapVendaEmpresa] (
    [Empresa_ccve] SMALLINT,
    [Num_ccve] INT,
    [Descr_ccve] VARCHAR(100),
    [Padrao_ccve] BIT,
    [TipoPar_ccve] VARCHAR(3),
    PRIMARY KEY ([Empresa_ccve], [Num_ccve])
);
CREATE TABLE [ConfigCapVendaGrupoDeEmpresa] (
    [NumConfig_ccvge] INT IDENTITY(1,1),
    [CodGrpEmp_ccvge] VARCHAR(30),
    [ConfiguracaoCap_ccvge] VARCHAR(50),
    [CAP_ccvge] VARCHAR(30),
    PRIMARY KEY ([NumConfig_ccvge])
);
CREATE TABLE [ConfigCategTributacao] (
    [CodTipoTrib_cctrib] TINYINT,
    [TipoImposto_cctrib] TINYINT,
    [AliqImposto_cctrib] NUMERIC(9,6),
    [CodCatViab_cctrib] VARCHAR(30),
    [CodigoTv_cctrib] VARCHAR(5),
    [UsrAlt_cctrib] VARCHAR(8),
    [DataAlt_cctrib] DATETIME,
    PRIMARY KEY ([CodTipoTrib_cctrib], [TipoImposto_cctrib])
);
CREATE TABLE [ConfigCobrancaAutoObras] (
    [NumCca_ccao] INT,
    [Empresa_ccao] SMALLINT,
    [Obra_ccao] VARCHAR(MAX),
    [UsrCad_ccao] VARCHAR(MAX),
    [DataCad_ccao] DATETIME,
    PRIMARY KEY ([NumCca_ccao], [Empresa_ccao], [Obra_ccao])
);
CREATE TABLE [ConfigCobrancaAutoStatusCob] (
    [NumCca_ccasc] INT,
    [CodigoStc_ccasc] INT,
    [UsrCad_ccasc] VARCHAR(8),
    [DataCad_ccasc] DATETIME,
    PRIMARY KEY ([CodigoStc_ccasc], [NumCca_ccasc])
);
CREATE TABLE [ConfigCobrancaAutoTipoParc] (
    [NumCca_ccatp] INT,
    [TipoParGerar_ccatp] VARCHAR(3),
    [UsrCad_ccatp] VARCHAR(8),
    [DataCad_ccatp] DATETIME,
    PRIMARY KEY ([NumCca_ccatp], [TipoParGerar_ccatp])
);
CREATE TABLE [ConfigCobrancaAutoTipoParcGrupo] (
    [NumCca_ccatpg] INT,
    [TipoParGerar_ccatpg] VARCHAR(3),
    [TipoParAgrupar_ccatpg] VARCHAR(3),
    [UsrCad_ccatpg] VARCHAR(8),
    [DataCad_ccatpg] DATETIME,
    PRIMARY KEY ([NumCca_ccatpg], [TipoParAgrupar_ccatpg], [TipoParGerar_ccatpg])
);
CREATE TABLE [ConfigContabilGrupoDeEmpresa] (
    [CodGrpEmp_ccep] VARCHAR(30),
    [ContabilizarPrincipalJurosPrice_ccep] TINYINT,
    [ContabilizarFolhaEmpPagamento_ccep] TINYINT,
    [NaoAgruparLancDeposito_ccep] TINYINT,
    [NaoAgruparLancFolha_ccep] TINYINT,
    [ProcessarChequeEletronicos_ccep] TINYINT,
    [ProcessarChequesBorderos_ccep] TINYINT,
    [NaoQuebrarLinhaContabil_ccep] TINYINT,
    [ImprimirUsuarioRodapeContabil_ccep] TINYINT,
    [ContraPartidaExtratoRazao_ccep] TINYINT,
    [UtilizarHistContabilCAP_ccep] TINYINT,
    [HistContabilComplementarObrigatorio_ccep] TINYINT,
    [MostrarNominalHistPadrao_ccep] TINYINT,
    [ProcessarDescontoAntecipacao_ccep] TINYINT,
    [JuntarHistPersonCAPHistContabilPadrao_ccep] TINYINT,
    [ObrigarEscrituracaoECD_ccep] TINYINT,
    [AgruparLancContrapartida_ccep] TINYINT,
    PRIMARY KEY ([CodGrpEmp_ccep])
);
CREATE TABLE [ConfigDatasIdxManutenVendaAuto] (
    [Num_cdmv] BIGINT IDENTITY(1,1),
    [NumMva_cdmv] BIGINT,
    [CodIdx_cdmv] VARCHAR(5),
    [DataPlanoIndexador_cdmv] DATETIME,
    [NovaDataPlanoIndexador_cdmv] DATETIME,
    [Empresa_cdmv] SMALLINT,
    [Obra_cdmv] VARCHAR(5),
    [NumObe_cdmv] INT,
    PRIMARY KEY ([Num_cdmv])
);
CREATE TABLE [ConfigEnvioAutoIRPF] (
    [Num_ceai] INT IDENTITY(1,1),
    [UsrCad_ceai] VARCHAR(8),
    [DataCad_ceai] DATETIME,
    [DataBase_ceai] DATETIME,
    [EmailRemetente_ceai] VARCHAR(150),
    [ImpNomeFantasia_ceai] BIT,
    [VisualizaDadosConsolVenda_ceai] BIT,
    PRIMARY KEY ([Num_ceai])
);
CREATE TABLE [ConfigEnvioAutoIRPFObra] (
    [Obra_ceaio] VARCHAR(5),
    [Empresa_ceaio] SMALLINT,
    [Num_ceaio] INT,
    [UsrCad_ceaio] VARCHAR(8),
    [DataCad_ceaio] DATETIME,
    [UltimoAnoEnviado_ceaio] VARCHAR(4),
    PRIMARY KEY ([Empresa_ceaio], [Num_ceaio], [Obra_ceaio])
);
CREATE TABLE [ConfigFinanceiroGrupoDeEmpresa] (
    [CodGrpEmp_cfge] VARCHAR(30),
    [CasasDecimaisPreco_cfge] INT,
    [CidadeImpressaoCheque_cfge] VARCHAR(200),
    [ImpressoraCheque_cfge] TINYINT,
    [PortaComunicaoCheque_cfge] VARCHAR(200),
    [ImprimirDocFiscalCheque_cfge] INT,
    [NominalCheque_cfge] TINYINT,
    [DiasMinPagamento_cfge] SMALLINT,
    [ControlarDesembolsoMesObra_cfge] INT,
    [ImprimirSegViaPagamento_cfge] INT,
    [ControlarRetencaoContratual_cfge] INT,
    [InformarDiffValorProcNotaFiscal_cfge] INT,
    [RetencaoEmProcessoPor_cfge] INT,
    PRIMARY KEY ([CodGrpEmp_cfge])
);
CREATE TABLE [ConfigFiscalGrupoDeEmpresa] (
    [CodGrpEmp_cfge] VARCHAR(30),
    [NaoTerItensDuplicadoNota_cfge] TINYINT,
    [NaoVincularMesmoDocFiscal_cfge] TINYINT,
    [DesconsiderarZeroAEsquerda_cfge] TINYINT,
    [RegimeTributario_cfge] TINYINT,
    [AliquotaSimples_cfge] NUMERIC(18,6),
    [OpcaoSimples_cfge] TINYINT,
    [DataInclusaoSimples_cfge] DATETIME,
    [ValMinINSS_cfge] NUMERIC(18,6),
    [ValMinIRRF_cfge] NUMERIC(18,6),
    [ValMinPIS_cfge] NUMERIC(18,6),
    [ValMinCOFINS_cfge] NUMERIC(18,6),
    [ValMinCSLL_cfge] NUMERIC(18,6),
    [ValMinISS_cfge] NUMERIC(18,6),
    [ValMinCSRF_cfge] NUMERIC(18,6),
    [Provisionamento_cfge] TINYINT,
    [NumApiEntrada_cfge] SMALLINT,
    [NumApiSaida_cfge] SMALLINT,
    [NumApiEntradaServ_cfge] SMALLINT,
    [NumApiSaidaServ_cfge] SMALLINT,
    [TipoContribuinteICMS_cfge] TINYINT,
    [CodigoArb_cfge] VARCHAR(8),
    [CalculoICMSDesonerado_cfge] TINYINT,
    PRIMARY KEY ([CodGrpEmp_cfge])
);
CREATE TABLE [ConfigGestaoFinImob] (
    [Empresa_cgfi] SMALLINT,
    [Obra_cgfi] VARCHAR(5),
    [ModeloVenda_cgfi] INT,
    [NumPcb_cgfi] INT,
    [TipoCobranca_cgf] TINYINT,
    [TipoCalculo_cgfi] TINYINT,
    [TipoParcelaCorrecao_cgfi] VARCHAR(3),
    [Frequencia_cgfi] VARCHAR(5),
    [TipoParcelaResidual_cgfi] VARCHAR(3),
    [GeraCorrecaoAutomatica_cgfi] TINYINT,
    PRIMARY KEY ([Empresa_cgfi], [Obra_cgfi])
);
CREATE TABLE [ConfigGestaoFinImobCCorrente] (
    [Empresa_cgcc] SMALLINT,
    [Obra_cgcc] VARCHAR(5),
    [Banco_cgcc] SMALLINT,
    [Conta_cgcc] VARCHAR(20),
    PRIMARY KEY ([Banco_cgcc], [Conta_cgcc], [Empresa_cgcc], [Obra_cgcc])
);
CREATE TABLE [ConfigGestaoFinImobEmail] (
    [Num_cgfie] BIGINT IDENTITY(1,1),
    [Empresa_cgfie] SMALLINT,
    [Obra_cgfie] VARCHAR(5),
    [TipoRelatorio_cgfie] TINYINT,
    PRIMARY KEY ([Num_cgfie])
);
CREATE TABLE [ConfigGestaoFinImobEmailExcecao] (
    [Num_cgfiee] BIGINT IDENTITY(1,1),
    [NumConfig_cgfiee] BIGINT,
    [Empresa_cgfiee] SMALLINT,
    [Obra_cgfiee] VARCHAR(5),
    [NumVenda_cgfiee] INT,
    PRIMARY KEY ([Num_cgfiee])
);
CREATE TABLE [ConfigGestaoFinImobParcelasPosFin] (
    [Empresa_cgpos] SMALLINT,
    [Obra_cgpos] VARCHAR(5),
    [TipoPar_cgpos] VARCHAR(3),
    [Desconto_cgpos] TINYINT,
    [ParticipaCalculo_cgpos] TINYINT,
    PRIMARY KEY ([Empresa_cgpos], [Obra_cgpos], [TipoPar_cgpos])
);
CREATE TABLE [ConfigGestaoFinImobParcelasPreFin] (
    [Empresa_cgpre] SMALLINT,
    [Obra_cgpre] VARCHAR(5),
    [TipoPar_cgpre] VARCHAR(3),
    [Desconto_cgpre] TINYINT,
    PRIMARY KEY ([Empresa_cgpre], [Obra_cgpre], [TipoPar_cgpre])
);
CREATE TABLE [ConfigGestaoFinImobParcelasRecebidas] (
    [Empresa_cgpr] SMALLINT,
    [Obra_cgpr] VARCHAR(5),
    [Tipo_cgpr] VARCHAR(3),
    PRIMARY KEY ([Empresa_cgpr], [Obra_cgpr], [Tipo_cgpr])
);
CREATE TABLE [ConfigIntegracoes] (
    [Num_ci] INT IDENTITY(1,1),
    [Descricao_ci] VARCHAR(50),
    [Chave_ci] VARCHAR(500),
    [Url_ci] VARCHAR(255),
    [Tipo_ci] TINYINT,
    [UsrCad_ci] VARCHAR(8),
    [DataCad_ci] DATETIME,
    [UsrAlt_ci] VARCHAR(8),
    [DataAlt_ci] DATETIME,
    PRIMARY KEY ([Num_ci])
);
CREATE TABLE [ConfigLGPD] (
    [Tabela_clgpd] VARCHAR(100),
    [Campo_clgpd] VARCHAR(100),
    [Classificacao_clgpd] VARCHAR(5),
    [CodObrigacao_clgpd] INT,
    PRIMARY KEY ([Campo_clgpd], [Classificacao_clgpd], [Tabela_clgpd])
);
CREATE TABLE [ConfigLayoutTela] (
    [Num_CfgLt] INT IDENTITY(1,1),
    [CodTela_CfgLt] VARCHAR(254),
    [Modelo_CfgLt] TEXT,
    [UsrConfig_CfgLt] VARCHAR(8),
    PRIMARY KEY ([Num_CfgLt])
);
CREATE TABLE [ConfigManutenVendaAuto] (
    [Num_mva] BIGINT IDENTITY(1,1),
    [DataManutencao_mva] DATETIME,
    [Descricao_mva] VARCHAR(500),
    [UsrCad_mva] VARCHAR(8),
    [DataCad_mva] DATETIME,
    [Status_mva] TINYINT,
    [UtilizaBlocoEtapa_mva] TINYINT,
    PRIMARY KEY ([Num_mva])
);
CREATE TABLE [ConfigMensPes] (
    [NumTexto_cmp] SMALLINT,
    [FisJur_cmp] TINYINT,
    [TipoCli_cmp] TINYINT,
    [Padrao_cmp] TINYINT,
    [TextoCont_cmp] NTEXT,
    PRIMARY KEY ([NumTexto_cmp], [TipoCli_cmp])
);
CREATE TABLE [ConfigMensProd] (
    [Empresa_cmp] SMALLINT,
    [NumTexto_cmp] INT,
    [NumProd_cmp] INT,
    [Personal_cmp] TINYINT,
    [Padrao_cmp] TINYINT,
    [TextoCont_cmp] NTEXT,
    [TipoDoc_cmp] TINYINT,
    PRIMARY KEY ([Empresa_cmp], [NumProd_cmp], [NumTexto_cmp], [TipoDoc_cmp])
);
CREATE TABLE [ConfigNovoPlanoIdxManutenVendaAuto] (
    [Num_nvpi] BIGINT IDENTITY(1,1),
    [NumMva_nvpi] BIGINT,
    [CodIdx_nvpi] VARCHAR(5),
    [Empresa_nvpi] SMALLINT,
    [Obra_nvpi] VARCHAR(5),
    [DataInicioVenda_nvpi] DATETIME,
    [DataFimVenda_nvpi] DATETIME,
    [TipoPeriodoIndice_nvpi] TINYINT,
    [DataInicioIndice_nvpi] DATETIME,
    [DataFimIndice_nvpi] DATETIME,
    [PrazoMesesIndice_nvpi] SMALLINT,
    [AmortParc_nvpi] TINYINT,
    [ParcelaPossuiJuros_vnpi] TINYINT,
    [PorcIniJuros_nvpi] NUMERIC(18,15),
    [PorcFimJuros_nvpi] NUMERIC(18,15),
    [DataIniAniversarioContr_nvpi] DATETIME,
    [DataFimAniversarioContr_nvpi] DATETIME,
    [ObsManutencao_nvpi] VARCHAR(140),
    PRIMARY KEY ([Num_nvpi])
);
CREATE TABLE [ConfigObrasGrupoDeEmpresa] (
    [CodGrpEmp_coge] VARCHAR(30),
    [ControlarAditivoContrato_coge] TINYINT,
    [ProjecaoContrato_coge] TINYINT,
    [ContratosVincPlanejamento_coge] TINYINT,
    [OrdenarPlanejamentoPorItemServ_coge] TINYINT,
    [ComposicaoEquipesAprovadas_coge] TINYINT,
    PRIMARY KEY ([CodGrpEmp_coge])
);
CREATE TABLE [ConfigObrigacaoLGPD] (
    [Cod_colgpd] INT IDENTITY(1,1),
    [Nome_colgpd] VARCHAR(100),
    PRIMARY KEY ([Cod_colgpd])
);
CREATE TABLE [ConfigPadraoEmail] (
    [Num_cpe] SMALLINT,
    [AssuntoPadrao_cpe] VARCHAR(255),
    [CorpoEmailPadrao_cpe] NTEXT,
    [UsrAlt_cpe] VARCHAR(8),
    [UsrCad_cpe] VARCHAR(8),
    [Empresa_cpe] SMALLINT,
    [Obra_cpe] VARCHAR(5),
    [Principal_cpe] BIT,
    [TipoEmail_cpe] TINYINT,
    [Descr_cpe] VARCHAR(100),
    [DataCad_cpe] DATETIME,
    [DataAlt_cpe] DATETIME,
    [EmailRemetenteCorp_cpe] VARCHAR(150),
    [EmailCco_cpe] VARCHAR(150),
    [EmailCc_cpe] VARCHAR(150),
    PRIMARY KEY ([Num_cpe])
);
CREATE TABLE [ConfigPadroesUsuario] (
    [Id_cfg] INT IDENTITY(1,1),
    [LoginUsr_cfg] VARCHAR(8),
    [UserControl_cfg] TINYINT,
    [FlagPadrao_cfg] TINYINT,
    [Valor_cfg] TEXT,
    PRIMARY KEY ([Id_cfg])
);
CREATE TABLE [ConfigParcelasVendaAuto] (
    [Num_cpva] BIGINT IDENTITY(1,1),
    [NumMva_cpva] BIGINT,
    [Tipo_cpva] VARCHAR(3),
    [NovaDataVencimento_cpva] DATETIME,
    [Empresa_cpva] SMALLINT,
    [Obra_cpva] VARCHAR(5),
    [NumObe_cpva] INT,
    PRIMARY KEY ([Num_cpva])
);
CREATE TABLE [ConfigPlanGruposDeObra] (
    [CodGrpObra_cvgo] VARCHAR(30),
    [TipoPlanejamentoVerba_cvgo] TINYINT,
    [TipoPlanejamentoFisico_cvgo] TINYINT,
    [TestarCategInsumos_cvgo] TINYINT,
    [DiaUtilGantt_cvgo] TINYINT,
    [ValidarCustoGestao_cvgo] TINYINT,
    [ControlarEstornoPlan_cvgo] TINYINT,
    [NaoControlarSolicitacaoAprovPlan_cvgo] TINYINT,
    [ApropriarCustoAutomatico_cvgo] TINYINT,
    [ApropriarCustoPorPgto_cvgo] TINYINT,
    [ApontarSIAplicacaoMaterial_cvgo] TINYINT,
    [ControlarLimite_cvgo] TINYINT,
    [ConsumirSaldoListaFatDireto_cvgo] TINYINT,
    PRIMARY KEY ([CodGrpObra_cvgo])
);
CREATE TABLE [ConfigPrimeiroJurosManutenVendaAuto] (
    [Num_cjmv] BIGINT IDENTITY(1,1),
    [NumMva_cjmv] BIGINT,
    [Empresa_cjmv] SMALLINT,
    [Obra_cjmv] VARCHAR(5),
    [NumObe_cjmv] INT,
    [NovaDataPrimeiroJuros_cjmv] DATETIME,
    PRIMARY KEY ([Num_cjmv])
);
CREATE TABLE [ConfigReconhecimentoJurosObra] (
    [EmpresaOrigem_crjo] SMALLINT,
    [NumBanco_crjo] SMALLINT,
    [Conta_crjo] VARCHAR(20),
    [EmpresaVendaDestino_crjo] SMALLINT,
    [ObraVendaDestino_crjo] VARCHAR(5),
    [NumMvenMvObr_crjo] INT,
    [NumPcb_crjo] INT,
    [NumProd_crjo] INT,
    [CodPesVendedor_crjo] INT,
    [UsrCad_crjo] VARCHAR(8),
    [DataCad_crjo] DATETIME,
    [UtilizarEmpresaObraVendaPrincipal_crjo] TINYINT,
    PRIMARY KEY ([Conta_crjo], [EmpresaOrigem_crjo], [NumBanco_crjo])
);
CREATE TABLE [ConfigSGQGrupoDeEmpresa] (
    [CodGrpEmp_csep] VARCHAR(30),
    [GerarComentAltPessoa_csep] TINYINT,
    [FVS_csep] TINYINT,
    [FVM_csep] TINYINT,
    [AvaliacaoFornecedor_csep] TINYINT,
    PRIMARY KEY ([CodGrpEmp_csep])
);
CREATE TABLE [ConfigSPEDPisCofinsApuracaoLucroPresumido] (
    [NumCspc_cspca] INT,
    [ValorSaldoCredorIRPJ_cspca] NUMERIC(18,2),
    [ValorSaldoCredorCSLL_cspca] NUMERIC(18,2),
    PRIMARY KEY ([NumCspc_cspca])
);
CREATE TABLE [ConfigSPEDPisCofinsApuracaoLucroReal] (
    [NumCspc_cspca] INT,
    [CodigoDemResultadoDRE_cspca] INT,
    [CodigoDemAdicoesIRPJ_cspca] INT,
    [ParteDemAdicoesIRPJ_cspca] INT,
    [CodigoDemExclusoesIRPJ_cspca] INT,
    [ParteDemExclusoesIRPJ_cspca] INT,
    [CodigoDemAdicoesCSLL_cspca] INT,
    [ParteDemAdicoesCSLL_cspca] INT,
    [CodigoDemExclusoesCSLL_cspca] INT,
    [ParteDemExclusoesCSLL_cspca] INT,
    [CodigoDemCreditoIRRF_cspca] INT,
    [ParteDemCreditoIRRF_cspca] INT,
    [CodigoDemCreditoCSLL_cspca] INT,
    [ParteDemCreditoCSLL_cspca] INT,
    [ValorInicialPrejuizo_cspca] NUMERIC(18,6),
    [PorcUtiliizacaoPrejuizoAcumulado_cspca] NUMERIC(18,15),
    PRIMARY KEY ([NumCspc_cspca])
);
CREATE TABLE [ConfigSPEDPisCofinsConta] (
    [NumCspc_cspcc] INT,
    [CAP_cspcc] VARCHAR(30),
    [AnoPlc_cspcc] SMALLINT,
    [NumMscPlc_cspcc] SMALLINT,
    [ContaRecOperacional_cspcc] VARCHAR(25),
    [ContaRecFinanceira_cspcc] VARCHAR(25),
    [DataCad_cspcc] DATETIME,
    [UsrCad_cspcc] VARCHAR(8),
    PRIMARY KEY ([AnoPlc_cspcc], [CAP_cspcc], [ContaRecFinanceira_cspcc], [ContaRecOperacional_cspcc], [NumCspc_cspcc], [NumMscPlc_cspcc])
);
CREATE TABLE [ConfigSeguroAuto] (
    [Num_csa] INT,
    [RefDataGeracaoMes_csa] TINYINT,
    [RefDataCalcDia_csa] TINYINT,
    [RefDataCalcMes_csa] TINYINT,
    [Competencia_csa] TINYINT,
    [TipoVenc_csa] VARCHAR(5),
    [PeriodoInadipIni_csa] SMALLINT,
    [UsrCad_csa] VARCHAR(8),
    [DataCad_csa] DATETIME,
    [PeriodoInadipFim_csa] SMALLINT,
    [TipoFiltroInadip_csa] TINYINT,
    [DiaExecProUau_csa] TINYINT,
    [BuscarVendaQuitada_csa] BIT,
    PRIMARY KEY ([Num_csa])
);
CREATE TABLE [ConfigSeguroAutoEscritura] (
    [NumCsa_csae] INT,
    [CodigoEscritura_csae] INT,
    [UsrCad_csae] VARCHAR(8),
    [DataCad_csae] DATETIME,
    PRIMARY KEY ([CodigoEscritura_csae], [NumCsa_csae])
);
CREATE TABLE [ConfigSeguroAutoObra] (
    [Empresa_csao] SMALLINT,
    [Obra_csao] VARCHAR(5),
    [NumCsa_csao] INT,
    [UsrCad_csao] VARCHAR(8),
    [DataCad_csao] DATETIME,
    PRIMARY KEY ([Empresa_csao], [Obra_csao])
);
CREATE TABLE [ConfigSeguroAutoParc] (
    [NumCsa_csap] INT,
    [TipoPar_csap] VARCHAR(3),
    [UsrCad_csap] VARCHAR(8),
    [DataCad_csap] DATETIME,
    PRIMARY KEY ([NumCsa_csap], [TipoPar_csap])
);
CREATE TABLE [ConfigSuprimentosGruposDeObra] (
    [CodGrpObra_csgo] VARCHAR(30),
    [TipoOrdemCompra_csgo] TINYINT,
    [EnderecoEntrega_csgo] TINYINT,
    [EnderecoFaturamento_csgo] TINYINT,
    [CodEmpPag_csgo] INT,
    [CodEmpFat_csgo] INT,
    [ObservacaoFornecedor_csgo] VARCHAR(1000),
    [PorcTolEntrega_csgo] NUMERIC(5,2),
    [PorcTolEntregaPreco_csgo] NUMERIC(5,2),
    [PorcTolEntregaPrecoReducao_csgo] NUMERIC(5,2),
    [InformarLocInsumo_csgo] TINYINT,
    [InformarPersonalizacao_csgo] TINYINT,
    [InformarRespRetirada_csgo] TINYINT,
    [RecalcularDataEntrega_csgo] TINYINT,
    [HabilitarFollowUP_csgo] BIT,
    PRIMARY KEY ([CodGrpObra_csgo])
);
CREATE TABLE [ConfigTributacao] (
    [CodTipoTrib_ctrib] TINYINT,
    [Descricao_ctrib] VARCHAR(50),
    [AliqBaseCSLL_ctrib] NUMERIC(9,6),
    [AliqBaseIR_ctrib] NUMERIC(9,6),
    [LimiteExcedenteIR_ctrib] NUMERIC(18,6),
    [AliqExcedenteIR_ctrib] NUMERIC(9,6),
    [UsrAlt_ctrib] VARCHAR(8),
    [DataAlt_ctrib] DATETIME,
    PRIMARY KEY ([CodTipoTrib_ctrib])
);
CREATE TABLE [ConfigUsuarios] (
    [Usuario_cfg] VARCHAR(8),
    [Configuracao_cfg] VARCHAR(50),
    [Valor_cfg] VARCHAR(255),
    PRIMARY KEY ([Configuracao_cfg], [Usuario_cfg])
);
CREATE TABLE [ConfiguracaoArquivo] (
    [Id_cfga] INT IDENTITY(1,1),
    [Descricao_cfga] VARCHAR(100),
    [TipoEstrutura_cfga] SMALLINT,
    [TipoArquivo_cfga] SMALLINT,
    [UtilizaControle_cfga] BIT,
    [Valor_cfga] TEXT,
    [DataCad_cfga] DATETIME,
    [UsrCad_cfga] VARCHAR(8),
    [DataAlt_cfga] DATETIME,
    [UsrAlt_cfga] VARCHAR(8),
    [Banco_cfga] SMALLINT,
    [Ativo_cfga] BIT,
    PRIMARY KEY ([Id_cfga])
);
CREATE TABLE [ConfiguracaoEmail] (
    [ServidorSmtp_ConfEm] VARCHAR(150),
    [PortaSMTP_ConfEm] VARCHAR(6),
    [IPProxy_ConfEm] VARCHAR(22),
    [PortaProxy_ConfEm] VARCHAR(6),
    [UsrAlt_ConfEm] VARCHAR(8),
    [DataAlt_ConfEm] DATETIME,
    [UsarSSL_confEm] BIT,
    PRIMARY KEY ([ServidorSmtp_ConfEm])
);
CREATE TABLE [ConfiguracaoExtratoCliente] (
    [Campo_cec] TINYINT,
    [Valor_cec] BIT,
    [TipoVisao_cec] TINYINT,
    PRIMARY KEY ([Campo_cec], [TipoVisao_cec])
);
CREATE TABLE [ConfiguracaoExtratoClienteParcelasDesconsideradas] (
    [TipoPar_cecp] VARCHAR(3),
    [TipoVisao_cecp] TINYINT,
    PRIMARY KEY ([TipoPar_cecp], [TipoVisao_cecp])
);
CREATE TABLE [ConsultaGeral] (
    [Num_cgr] INT,
    [ClausulaSql_cgr] NTEXT,
    [Descr_cgr] VARCHAR(500),
    [IntExt_cgr] TINYINT,
    [UsrCad_cgr] VARCHAR(8),
    [DataCad_cgr] DATETIME,
    [CodPastaGer_cgr] VARCHAR(32),
    [IntExtPastaGer_cgr] TINYINT,
    [AtInat_cgr] TINYINT,
    PRIMARY KEY ([IntExt_cgr], [Num_cgr])
);
CREATE TABLE [ContaTributoParcela] (
    [TipoCt_ctp] TINYINT,
    [NumCt_ctp] INT,
    [AnoExercicio_ctp] NUMERIC(4,0),
    [Parcela_ctp] TINYINT,
    [Vencimento_ctp] DATETIME,
    [Valor_ctp] NUMERIC(18,6),
    [Situacao_ctp] TINYINT,
    [TotalParc_ctp] NUMERIC(18,6),
    [UsrCad_ctp] VARCHAR(8),
    [DataCad_ctp] DATETIME,
    [Responsavel_ctp] TINYINT,
    [GerarProc_ctp] BIT,
    [Pagador_ctp] TINYINT,
    [EmpresaProc_ctp] SMALLINT,
    [ObraProc_ctp] VARCHAR(5),
    [NumProc_ctp] INT,
    PRIMARY KEY ([AnoExercicio_ctp], [NumCt_ctp], [Parcela_ctp], [TipoCt_ctp])
);
CREATE TABLE [ContaVinculo] (
    [Id_cv] BIGINT IDENTITY(1,1),
    [Empresa_cv] SMALLINT,
    [Banco_cv] SMALLINT,
    [Conta_cv] VARCHAR(20),
    [NovaConta_cv] VARCHAR(20),
    [Status_cv] BIT,
    [UsrCad_cv] VARCHAR(8),
    [DataCad_cv] DATETIME,
    [UsrExc_cv] VARCHAR(8),
    [DataExc_cv] DATETIME,
    PRIMARY KEY ([Id_cv])
);
CREATE TABLE [ContasReceberCalc] (
    [Empresa_crc] SMALLINT,
    [Obra_crc] VARCHAR(5),
    [NumVend_crc] INT,
    [NumParc_crc] INT,
    [Tipo_crc] VARCHAR(3),
    [NumParcGer_crc] INT,
    [DataCalc_crc] DATETIME,
    [ValParcela_crc] NUMERIC(18,2),
    [ValPrincipal_crc] NUMERIC(18,2),
    [ValPrincipalPrice_crc] NUMERIC(18,2),
    [ValJurosComp_crc] NUMERIC(18,2),
    [ValJurosCompPrice_crc] NUMERIC(18,2),
    [ValCorrecao_crc] NUMERIC(18,2),
    [ValJuroAtraso_crc] NUMERIC(18,2),
    [ValMultaAtraso_crc] NUMERIC(18,2),
    [ValCorrecaoAtraso_crc] NUMERIC(18,2),
    [ValDescontoCusta_crc] NUMERIC(18,2),
    [ValDescontoImposto_crc] NUMERIC(18,2),
    [ValTaxaBol_crc] NUMERIC(18,2),
    [ValParcelaAntec_crc] NUMERIC(18,2),
    [ValJurosCompAntec_crc] NUMERIC(18,2),
    [ValJurosCompPriceAntec_crc] NUMERIC(18,2),
    [ValCorrecaoAntec_crc] NUMERIC(18,2),
    [CapJuros_crc] VARCHAR(30),
    [CapCorrecao_crc] VARCHAR(30),
    [Cap_crc] VARCHAR(30)
);
CREATE TABLE [ContextoLGPD] (
    [Cod_clgpd] INT,
    [Descricao_clgpd] VARCHAR(250),
    [Resumo_clgpd] VARCHAR(1000),
    [CodColgpd_clgpd] INT,
    PRIMARY KEY ([Cod_clgpd])
);
CREATE TABLE [ContratoEspecial] (
    [Empresa_ce] SMALLINT,
    [Descricao_ce] VARCHAR(500),
    [DataRegistro_ce] DATETIME,
    [DataTermino_ce] DATETIME,
    [DataCad_ce] DATETIME,
    [UsrCad_ce] VARCHAR(8),
    [NumContrato_ce] INT,
    PRIMARY KEY ([Empresa_ce], [NumContrato_ce])
);
CREATE TABLE [ContratoEspecialSocioEmpresa] (
    [EmpresaCe_cese] SMALLINT,
    [EmpresaSocia_cese] SMALLINT,
    [DataCad_cese] DATETIME,
    [UsrCad_cese] VARCHAR(8),
    [NumContrato_ce] INT,
    [ObraInsumo_cese] VARCHAR(5),
    [ItemProcesso_cese] VARCHAR(10),
    [InsumoPlanejado_cese] VARCHAR(10),
    [Produto_cese] INT,
    [Contrato_cese] INT,
    [Item_cese] VARCHAR(20),
    [Comp_cese] VARCHAR(20),
    PRIMARY KEY ([EmpresaCe_cese], [EmpresaSocia_cese], [NumContrato_ce])
);
CREATE TABLE [ContratoPl] (
    [Empresa_ContPl] SMALLINT,
    [CodCont_ContPl] INT,
    [Obra_ContPl] VARCHAR(5),
    [Ins_ContPl] VARCHAR(10),
    [Serv_ContPl] VARCHAR(10),
    [Item_ContPl] VARCHAR(50),
    [Produto_ContPl] INT,
    [Contrato_ContPl] INT,
    [ValorVinc_ContPl] NUMERIC(18,6),
    [ValorAprov_ContPl] NUMERIC(18,6),
    PRIMARY KEY ([CodCont_ContPl], [Contrato_ContPl], [Empresa_ContPl], [Ins_ContPl], [Item_ContPl], [Obra_ContPl], [Produto_ContPl], [Serv_ContPl])
);
CREATE TABLE [ContratoPlHist] (
    [EmpresaContHist_ContPlHist] SMALLINT,
    [CodContHist_ContPlHist] INT,
    [NumContHist_ContPlHist] INT,
    [Obra_ContPlHist] VARCHAR(5),
    [Contrato_ContPlHist] INT,
    [Produto_ContPlHist] INT,
    [Item_ContPlHist] VARCHAR(50),
    [Serv_ContPlHist] VARCHAR(10),
    [Ins_ContPlHist] VARCHAR(10),
    [ValorVinc_ContPlHist] NUMERIC(18,6),
    [ValorAprov_ContPlHist] NUMERIC(18,6),
    PRIMARY KEY ([CodContHist_ContPlHist], [Contrato_ContPlHist], [EmpresaContHist_ContPlHist], [Ins_ContPlHist], [Item_ContPlHist], [NumContHist_ContPlHist], [Obra_ContPlHist], [Produto_ContPlHist], [Serv_ContPlHist])
);
CREATE TABLE [ContratoSocial] (
    [Anexos_cs] TINYINT,
    [Empresa_cs] SMALLINT,
    [Descricao_cs] VARCHAR(500),
    [DataRegistro_cs] DATETIME,
    [ValTotalContrato_cs] NUMERIC(18,6),
    [UsrCad_cs] VARCHAR(8),
    [DataCad_cs] DATETIME,
    [AlteracaoContratual_cs] INT,
    PRIMARY KEY ([Empresa_cs])
);
CREATE TABLE [ContratoSocialHistorico] (
    [NumHist_csh] INT,
    [Empresa_csh] SMALLINT,
    [Descricao_csh] VARCHAR(500),
    [AlteracaoContratual_csh] INT,
    [DataRegistro_csh] DATETIME,
    [ValTotalContrato_csh] NUMERIC(18,6),
    [UsrCad_csh] VARCHAR(8),
    [DataCad_csh] DATETIME,
    PRIMARY KEY ([Empresa_csh], [NumHist_csh])
);
CREATE TABLE [ContratoSocialSocio] (
    [CodPes_css] INT,
    [PorcCota_css] NUMERIC(18,15),
    [ValCota_css] NUMERIC(18,6),
    [Empresa_css] SMALLINT,
    [PorcCotaVotante_css] NUMERIC(18,15),
    [CodPesRepLegal_css] INT,
    [QualificacaoPesSped_css] VARCHAR(5),
    [ObraInsumo_css] VARCHAR(5),
    [ItemProcesso_css] VARCHAR(10),
    [InsumoPlanejado_css] VARCHAR(10),
    [Produto_css] INT,
    [Contrato_css] INT,
    [Item_css] VARCHAR(20),
    [Comp_css] VARCHAR(20),
    PRIMARY KEY ([CodPes_css], [Empresa_css])
);
CREATE TABLE [ContratoSocialSocioEmpresaHistorico] (
    [Empresa_csseh] SMALLINT,
    [EmpresaSocia_csseh] SMALLINT,
    [NumHist_csseh] INT,
    [PorcCota_csseh] NUMERIC(18,15),
    [ValCota_csseh] NUMERIC(18,6),
    [VinculoSocietario_csseh] SMALLINT,
    [Cap_csseh] VARCHAR(30),
    [PorcCotaVotante_csseh] NUMERIC(18,15),
    [TipoRelacionamentoSocietario_csseh] SMALLINT,
    [Obra_csseh] VARCHAR(5),
    [CodPesRepLegal_csseh] INT,
    [QualificacaoPesSped_csseh] VARCHAR(5),
    [ObraInsumo_csseh] VARCHAR(5),
    [ItemProcesso_csseh] VARCHAR(10),
    [InsumoPlanejado_csseh] VARCHAR(10),
    [Produto_csseh] INT,
    [Contrato_csseh] INT,
    [Item_csseh] VARCHAR(20),
    [Comp_csseh] VARCHAR(20),
    PRIMARY KEY ([EmpresaSocia_csseh], [Empresa_csseh], [NumHist_csseh])
);
CREATE TABLE [ContratoSocialSocioHistorico] (
    [NumHist_cssh] INT,
    [CodPes_cssh] INT,
    [PorcCota_cssh] NUMERIC(18,15),
    [ValCota_cssh] NUMERIC(18,6),
    [Empresa_cssh] SMALLINT,
    [PorcCotaVotante_cssh] NUMERIC(18,15),
    [CodPesRepLegal_cssh] INT,
    [QualificacaoPesSped_cssh] VARCHAR(5),
    [ObraInsumo_cssh] VARCHAR(5),
    [ItemProcesso_cssh] VARCHAR(10),
    [InsumoPlanejado_cssh] VARCHAR(10),
    [Produto_cssh] INT,
    [Contrato_cssh] INT,
    [Item_cssh] VARCHAR(20),
    [Comp_cssh] VARCHAR(20),
    PRIMARY KEY ([CodPes_cssh], [Empresa_cssh], [NumHist_cssh])
);
CREATE TABLE [ContratoVendaMedicao] (
    [Empresa_cvm] SMALLINT,
    [Obra_cvm] VARCHAR(5),
    [NumContrato_cvm] INT,
    [Num_cvm] INT,
    [CodTipCon_cvm] VARCHAR(5),
    [NumMedicao_cvm] INT,
    [Parte_cvm] SMALLINT,
    [NumProcesso_cvm] VARCHAR(50),
    [DataMedicao_cvm] DATETIME,
    [DataRecebimento_cvm] DATETIME,
    [DataIni_cvm] DATETIME,
    [DataFim_cvm] DATETIME,
    [Status_cvm] TINYINT,
    [Obs_cvm] NTEXT,
    [DataCad_cvm] DATETIME,
    [UsrCad_cvm] VARCHAR(8),
    [UsrAprov_cvm] VARCHAR(8),
    [DataAprov_cvm] DATETIME,
    [UtilizarCodServicoFiscal_cvm] TINYINT,
    [MunicipioPorAcomp_cvm] TINYINT,
    PRIMARY KEY ([Empresa_cvm], [NumContrato_cvm], [Num_cvm], [Obra_cvm])
);
CREATE TABLE [ContratosHist] (
    [Empresa_ContHist] SMALLINT,
    [Cod_ContHist] INT,
    [Obra_ContHist] VARCHAR(5),
    [CodPes_ContHist] INT,
    [Objeto_ContHist] VARCHAR(150),
    [DtCriacao_ContHist] DATETIME,
    [DtInicio_ContHist] DATETIME,
    [DtFim_ContHist] DATETIME,
    [Quem_ContHist] VARCHAR(8),
    [Situacao_ContHist] TINYINT,
    [Tipo_ContHist] VARCHAR(5),
    [Estagio_ContHist] VARCHAR(5),
    [Obs_ContHist] NTEXT,
    [Status_ContHist] TINYINT,
    [CondPag_ContHist] VARCHAR(1000),
    [EndPag_ContHist] VARCHAR(150),
    [CondEnt_ContHist] VARCHAR(1000),
    [TipoPgto_ContHist] TINYINT,
    [TipoEndPag_ContHist] TINYINT,
    [Num_conthist] INT,
    [TipoCont_ContHist] TINYINT,
    [EmpPaga_ContHist] INT,
    [EmpFatura_ContHist] INT,
    [TotalReaj_ContHist] NUMERIC(18,6),
    [TipoServMat_ContHist] SMALLINT,
    [CasaDecQtde_ContHist] TINYINT,
    [CasaDecPreco_ContHist] TINYINT,
    [MotivoAlter_contHist] VARCHAR(200),
    [CarenciaBloqueioPrazo_conthist] INT,
    [AdiantParcial_contHist] BIT,
    PRIMARY KEY ([Cod_ContHist], [Empresa_ContHist], [Num_conthist])
);
CREATE TABLE [ControleFisicoOrcamento] (
    [Num_cfo] INT IDENTITY(1,1),
    [NumAbc_cfo] INT,
    [AtInat_cfo] TINYINT,
    PRIMARY KEY ([Num_cfo])
);
CREATE TABLE [ControleSPCSerasa] (
    [Id_cspc] BIGINT IDENTITY(1,1),
    [Empresa_cspc] SMALLINT,
    [Obra_cspc] VARCHAR(5),
    [NumVen_cspc] INT,
    [TipoPar_cspc] VARCHAR(3),
    [NumParc_cspc] INT,
    [NumParcGer_cspc] INT,
    [ValParc_cspc] NUMERIC(18,2),
    [NumInt_cspc] INT,
    [Status_cspc] BIT,
    [IdRegra_cspc] INT,
    [UsrCad_cspc] VARCHAR(8),
    [DataCad_cspc] DATETIME,
    PRIMARY KEY ([Id_cspc])
);
CREATE TABLE [ControleValorLimitePlanejado] (
    [Obra_cvlp] VARCHAR(5),
    [Empresa_cvlp] SMALLINT,
    [Num_cvlp] INT,
    [ValorLimite_cvlp] NUMERIC(18,6),
    [TipoControle_cvlp] TINYINT,
    [Status_cvlp] TINYINT,
    [UsrCad_cvlp] VARCHAR(8),
    [DataCad_cvlp] DATETIME,
    PRIMARY KEY ([Empresa_cvlp], [Num_cvlp], [Obra_cvlp])
);
CREATE TABLE [Convenio] (
    [Empresa_cnv] SMALLINT,
    [Banco_cnv] SMALLINT,
    [Conta_cnv] VARCHAR(20),
    [Tipo_cnv] VARCHAR(1),
    [Convenio_cnv] VARCHAR(25),
    [Agencia_cnv] VARCHAR(10),
    [UsrCad_cnv] VARCHAR(8),
    [DataCad_cnv] DATETIME,
    [AtivoInat_cnv] TINYINT,
    [ConfirmacaoAutomatica_cnv] BIT,
    [UsaWorkspace_cnv] TINYINT,
    [Workspace_cnv] VARCHAR(40),
    PRIMARY KEY ([Agencia_cnv], [Banco_cnv], [Conta_cnv], [Convenio_cnv], [Empresa_cnv], [Tipo_cnv])
);
CREATE TABLE [ConversaoUnid] (
    [UnidPL_cu] VARCHAR(5),
    [UnidConvertida_cu] VARCHAR(5),
    [Fator_cu] NUMERIC(30,23),
    [QuemCad_cu] VARCHAR(8),
    PRIMARY KEY ([UnidConvertida_cu], [UnidPL_cu])
);
CREATE TABLE [ConversaoUnidEspecifica] (
    [CodIns_cue] VARCHAR(10),
    [UnidOrigem_cue] VARCHAR(5),
    [UnidConvertida_cue] VARCHAR(5),
    [Fator_cue] NUMERIC(30,23),
    [QuemCad_cue] VARCHAR(8),
    PRIMARY KEY ([CodIns_cue], [UnidConvertida_cue], [UnidOrigem_cue])
);
CREATE TABLE [CoordenadasTerreno] (
    [NumSeq_CoorTerr] INT,
    [Codigo_CoorTerr] VARCHAR(20),
    [Latitude_CoorTerr] VARCHAR(50),
    [Longitude_CoorTerr] VARCHAR(50),
    PRIMARY KEY ([Codigo_CoorTerr], [NumSeq_CoorTerr])
);
CREATE TABLE [CorEquipamento] (
    [Codigo_CorEqu] INT,
    [DescCor_CorEqu] VARCHAR(40),
    [DataAlt_CorEqu] DATETIME,
    [UsrAlt_CorEqu] VARCHAR(8),
    PRIMARY KEY ([Codigo_CorEqu])
);
CREATE TABLE [CotaNet] (
    [Empresa_ctn] SMALLINT,
    [NumCot_ctn] INT,
    [DataGer_ctn] DATETIME,
    [Usuario_ctn] VARCHAR(8),
    [Site_ctn] INT,
    [LoginUsr_ctn] VARCHAR(8),
    [PrazoCotaNet_ctn] SMALLINT,
    [ComentariosNet_ctn] VARCHAR(1000),
    [AvisoCotaNet_ctn] SMALLINT,
    [LiberarCotaNet_ctn] TINYINT,
    [PrazoCompraNet_ctn] SMALLINT,
    [CasaDecQtde_Ctn] TINYINT,
    [CasaDecPreco_Ctn] TINYINT,
    PRIMARY KEY ([Empresa_ctn], [NumCot_ctn])
);
CREATE TABLE [Cotacao] (
    [Empresa_cot] SMALLINT,
    [Num_cot] INT,
    [Data_cot] DATETIME,
    [Cotador_cot] VARCHAR(8),
    [Status_cot] TINYINT,
    [Obs_cot] NTEXT,
    [Tipo_cot] TINYINT,
    [Anexos_cot] TINYINT,
    [Descricao_cot] VARCHAR(100),
    [HistLanc_cot] VARCHAR(500),
    [CategMovFin_cot] VARCHAR(5),
    [NumCotG_cot] INT,
    [CasaDecQtde_Cot] TINYINT,
    [CasaDecPreco_Cot] TINYINT,
    [HistLancPago_cot] VARCHAR(500),
    [EmailResposta_cot] VARCHAR(200),
    [TipoPrecoMeta_cot] TINYINT,
    [UsrCad_cot] VARCHAR(8),
    PRIMARY KEY ([Empresa_cot], [Num_cot])
);
CREATE TABLE [CotacaoForn] (
    [Empresa_cotForn] SMALLINT,
    [NumCot_cotForn] INT,
    [CodForn_cotForn] INT,
    [StatusWeb_cotForn] TINYINT,
    PRIMARY KEY ([CodForn_cotForn], [Empresa_cotForn], [NumCot_cotForn])
);
CREATE TABLE [CtrMnu] (
    [NumMod_ctrmnu] TINYINT,
    [CodMnu_ctrmnu] VARCHAR(100),
    PRIMARY KEY ([CodMnu_ctrmnu], [NumMod_ctrmnu])
);
CREATE TABLE [Ctrlic] (
    [Term] VARCHAR(50),
    [Log] VARCHAR(900),
    [Hor] DATETIME,
    [LibLic] BIT,
    PRIMARY KEY ([Log], [Term])
);
CREATE TABLE [CurvaABC] (
    [Num_abc] INT IDENTITY(1,1),
    [EmpresaOrc_abc] SMALLINT,
    [ObraOrc_abc] VARCHAR(5),
    [CodOrc_abc] INT,
    [Data_abc] DATETIME,
    [Quem_abc] VARCHAR(8),
    [DataTermino_abc] DATETIME,
    [AtInat_abc] TINYINT,
    [Distribuida_abc] TINYINT,
    [DescGestao_abc] VARCHAR(150),
    [NumGestao_abc] INT,
    PRIMARY KEY ([Num_abc])
);
CREATE TABLE [CustaProprietarioCustaImovel] (
    [Empresa_cpci] SMALLINT,
    [Prod_cpci] INT,
    [NumPer_cpci] INT,
    [CodPesCpd_cpci] INT,
    [NumCpd_cpci] INT,
    [NumCim_cpci] INT,
    PRIMARY KEY ([CodPesCpd_cpci], [Empresa_cpci], [NumCim_cpci], [NumCpd_cpci], [NumPer_cpci], [Prod_cpci])
);
CREATE TABLE [CustaProprietarioRecebPtoDiv] (
    [EmpresaCpd_cprd] SMALLINT,
    [ProdCpd_cprd] INT,
    [NumPerCpd_cprd] INT,
    [CodPesCpd_cprd] INT,
    [NumCpd_cprd] INT,
    [EmpresaRpd_cprd] SMALLINT,
    [ObraRpd_cprd] VARCHAR(5),
    [NumVendRpd_cprd] INT,
    [TipoRpd_cprd] VARCHAR(3),
    [NumParcRpd_cprd] INT,
    [NumRecebRpd_cprd] INT,
    [TipoRpgRpd_cprd] VARCHAR(1),
    [NumContRpd_cprd] SMALLINT,
    [ParcTypeRpd_cprd] VARCHAR(4),
    [NumParcGerRpd_cprd] INT,
    PRIMARY KEY ([CodPesCpd_cprd], [EmpresaCpd_cprd], [EmpresaRpd_cprd], [NumContRpd_cprd], [NumCpd_cprd], [NumParcGerRpd_cprd], [NumParcRpd_cprd], [NumPerCpd_cprd], [NumRecebRpd_cprd], [NumVendRpd_cprd], [ObraRpd_cprd], [ParcTypeRpd_cprd], [ProdCpd_cprd], [TipoRpd_cprd], [TipoRpgRpd_cprd])
);
CREATE TABLE [CustasProprietarioContasReceber] (
    [EmpresaCpd_cpcr] SMALLINT,
    [ProdCpd_cpcr] INT,
    [NumPerCpd_cpcr] INT,
    [CodPesCpd_cpcr] INT,
    [NumCpd_cpcr] INT,
    [Obra_cpcr] VARCHAR(5),
    [NumVend_cpcr] INT,
    [NumParc_cpcr] INT,
    [TipoPar_cpcr] VARCHAR(3),
    [NumParcGer_cpcr] INT,
    PRIMARY KEY ([CodPesCpd_cpcr], [EmpresaCpd_cpcr], [NumCpd_cpcr], [NumParcGer_cpcr], [NumParc_cpcr], [NumPerCpd_cpcr], [NumVend_cpcr], [Obra_cpcr], [ProdCpd_cpcr], [TipoPar_cpcr])
);
CREATE TABLE [CustasProprietarioDesconto] (
    [EmpresaCpd_cpds] SMALLINT,
    [ProdCpd_cpds] INT,
    [NumPerCpd_cpds] INT,
    [CodPesCpd_cpds] INT,
    [NumCpd_cpds] INT,
    [EmpresaDct_cpds] SMALLINT,
    [ObraDct_cpds] VARCHAR(5),
    [NumVendDct_cpds] INT,
    [TipoDct_cpds] VARCHAR(3),
    [NumParcDct_cpds] INT,
    [NumParcGerDct_cpds] INT,
    [NumDct_cpds] SMALLINT,
    PRIMARY KEY ([CodPesCpd_cpds], [EmpresaCpd_cpds], [EmpresaDct_cpds], [NumCpd_cpds], [NumDct_cpds], [NumParcDct_cpds], [NumParcGerDct_cpds], [NumPerCpd_cpds], [NumVendDct_cpds], [ObraDct_cpds], [ProdCpd_cpds], [TipoDct_cpds])
);
CREATE TABLE [CustasProprietarioDivisao] (
    [Empresa_cpd] SMALLINT,
    [Prod_cpd] INT,
    [NumPer_cpd] INT,
    [CodPes_cpd] INT,
    [Num_cpd] INT,
    [PorcProprietario_cpd] NUMERIC(18,6),
    [ValCustas_cpd] NUMERIC(18,6),
    [ValTxAdm_cpd] NUMERIC(18,6),
    [ValCPMF_cpd] NUMERIC(18,6),
    [Status_cpd] TINYINT,
    [UsrCad_cpd] VARCHAR(8),
    [DataCad_cpd] DATETIME,
    [DataRepasse_cpd] DATETIME,
    [PossuiDiaRepasse_cpd] TINYINT,
    [HistLancRec_cpd] VARCHAR(500),
    [CapRepasse_cpd] VARCHAR(30),
    [Complemento_cpd] VARCHAR(1100),
    [PorcTaxaAdm_cpd] NUMERIC(18,6),
    [TipoLanc_cpd] TINYINT,
    [ValImposto_cpd] NUMERIC(18,2),
    [EmpresaBanco_cpd] SMALLINT,
    [NumeroBanco_cpd] SMALLINT,
    [ContaBanco_cpd] VARCHAR(20),
    [NumCpda_cpd] INT,
    [CapTxAdm_cpd] VARCHAR(30),
    PRIMARY KEY ([CodPes_cpd], [Empresa_cpd], [NumPer_cpd], [Num_cpd], [Prod_cpd])
);
CREATE TABLE [CustasProprietarioDivisaoApuracaoImpostoRetido] (
    [NumCpda_cpdi] INT,
    [TipoImposto_cpdi] TINYINT,
    [CAP_cpdi] VARCHAR(30),
    [ValBase_cpdi] NUMERIC(18,2),
    [PorcAliquotaImposto_cpdi] NUMERIC(18,15),
    [ValImposto_cpdi] NUMERIC(18,2),
    [HistLanc_cpdi] VARCHAR(500),
    PRIMARY KEY ([NumCpda_cpdi], [TipoImposto_cpdi])
);
CREATE TABLE [CustasProprietarioRetencao] (
    [EmpresaCpd_cpr] SMALLINT,
    [ProdCpd_cpr] INT,
    [NumPerCpd_cpr] INT,
    [CodPesCpd_cpr] INT,
    [NumCpd_cpr] INT,
    [EmpresaCrp_cpr] SMALLINT,
    [ObraCrp_cpr] VARCHAR(5),
    [NumVendCrp_cpr] INT,
    [NumParcCrp_cpr] INT,
    PRIMARY KEY ([CodPesCpd_cpr], [EmpresaCpd_cpr], [EmpresaCrp_cpr], [NumCpd_cpr], [NumParcCrp_cpr], [NumPerCpd_cpr], [NumVendCrp_cpr], [ObraCrp_cpr], [ProdCpd_cpr])
);
CREATE TABLE [CustasTipo] (
    [Num_Ctp] INT IDENTITY(1,1),
    [Descr_Ctp] VARCHAR(50),
    [DataCad_Ctp] DATETIME,
    [UsrCad_Ctp] VARCHAR(8),
    [CobrarTxAdm_Ctp] TINYINT,
    [CobrarJuros_Ctp] TINYINT,
    [CobrarMulta_Ctp] TINYINT,
    [CobrarImposto_Ctp] TINYINT,
    [AtInat_Ctp] TINYINT,
    [CobrarCorrecao_Ctp] TINYINT,
    [CobrarCPMF_Ctp] TINYINT,
    [RepassarLocador_Ctp] TINYINT,
    PRIMARY KEY ([Num_Ctp])
);
CREATE TABLE [DadosBancarioParcProc] (
    [Id_dbp] BIGINT IDENTITY(1,1),
    [Empresa_dbp] SMALLINT,
    [Obra_dbp] VARCHAR(5),
    [NumProc_dbp] INT,
    [NumParcProc_dbp] SMALLINT,
    [CodPessoa_dbp] INT,
    [Banco_dbp] SMALLINT,
    [Agencia_dbp] VARCHAR(10),
    [Conta_dbp] VARCHAR(20),
    PRIMARY KEY ([Id_dbp])
);
CREATE TABLE [DadosProcIntegracao] (
    [Empresa_Proc] SMALLINT,
    [Num_Proc] INT,
    [Obra_Proc] VARCHAR(5),
    [CodForn_Proc] INT,
    [EmpPaga_Proc] INT,
    [EmpFatura_Proc] INT,
    [NumProcUau_Proc] INT,
    [LogErros_Proc] TEXT,
    [StatusRegistro_Proc] TINYINT,
    [LoteRegistros_Proc] VARCHAR(50),
    [ReplanejarAutomatico_Proc] BIT,
    [GrupoRateioRecibo_proc] TINYINT,
    [GerarDocFiscal_proc] BIT,
    [DtDocFiscal_Proc] DATETIME,
    [TipoDoc_Proc] TINYINT,
    PRIMARY KEY ([Empresa_Proc], [Num_Proc], [Obra_Proc])
);
CREATE TABLE [DadosProcParamIntegracao] (
    [Empresa_ProcPar] SMALLINT,
    [NumProc_ProcPar] INT,
    [Obra_ProcPar] VARCHAR(5),
    [CasaDecQtde_ProcPar] TINYINT,
    [CasaDecPreco_ProcPar] TINYINT,
    [CodDepartamento_ProcPar] VARCHAR(5),
    [Comentario_ProcPar] TEXT,
    [CodPesNovoBeneficiario_ProcPar] INT,
    PRIMARY KEY ([Empresa_ProcPar], [NumProc_ProcPar], [Obra_ProcPar])
);
CREATE TABLE [Dados_Proc] (
    [Empresa_proc] SMALLINT,
    [Num_Proc] INT,
    [Obra_Proc] VARCHAR(5),
    [User_Proc] VARCHAR(8),
    [CodForn_Proc] INT,
    [Data_Proc] DATETIME,
    [NumCot_Proc] INT,
    [TipoDoc_Proc] TINYINT,
    [IntExt_Proc] VARCHAR(1),
    [ObrFiscal_Proc] VARCHAR(5),
    [Contato_Proc] VARCHAR(20),
    [CodMed_Proc] INT,
    [EmpPaga_Proc] INT,
    [EmpFatura_Proc] INT,
    [Contrato_Proc] INT,
    [OrdemCompra_Proc] INT,
    [CategProc_proc] VARCHAR(5),
    [Anexos_proc] TINYINT,
    [NumEnt_Proc] INT,
    PRIMARY KEY ([Empresa_proc], [Num_Proc], [Obra_Proc])
);
CREATE TABLE [Dashboard] (
    [Num_dash] INT,
    [NumDashMod_dash] INT,
    [Nome_dash] VARCHAR(200),
    [AtInat_dash] TINYINT,
    [UsrCad_dash] VARCHAR(8),
    [DataCad_dash] DATETIME,
    [UsrAlt_dash] VARCHAR(8),
    [DataAlt_dash] DATETIME,
    PRIMARY KEY ([Num_dash])
);
CREATE TABLE [DashboardModelo] (
    [Num_dashmod] INT,
    [NumEtc_dashmod] INT,
    [NumCons_dashmod] INT,
    [NumEcg_dashmod] INT,
    [IntExtCons_dashmod] TINYINT,
    [IntExtEstrut_dashmod] TINYINT,
    [Descricao_dashmod] VARCHAR(250),
    [Xml_dashmod] NTEXT,
    PRIMARY KEY ([Num_dashmod])
);
CREATE TABLE [DashboardParametro] (
    [NumDash_dashp] INT,
    [NumCons_dashp] INT,
    [Parametro_dashp] VARCHAR(130),
    [IntExtCons_dashp] TINYINT,
    [ValorDef_dashp] NTEXT,
    PRIMARY KEY ([IntExtCons_dashp], [NumCons_dashp], [NumDash_dashp], [Parametro_dashp])
);
CREATE TABLE [DataTVenc] (
    [CodTV_dtv] VARCHAR(5),
    [Data_dtv] DATETIME,
    PRIMARY KEY ([CodTV_dtv], [Data_dtv])
);
CREATE TABLE [DeParaESocial] (
    [Num_dpes] INT IDENTITY(1,1),
    [Tipo_dpes] INT,
    [CodUAU_dpes] VARCHAR(10),
    [CodESocial_dpes] VARCHAR(10),
    [UsrAlt_dpes] VARCHAR(8),
    [DataAlt_dpes] DATETIME,
    PRIMARY KEY ([Num_dpes])
);
CREATE TABLE [DeParaEstrutura] (
    [CodEstrutOrig_DPEst] VARCHAR(30),
    [CodEstrutUau_DPEst] VARCHAR(30),
    PRIMARY KEY ([CodEstrutOrig_DPEst], [CodEstrutUau_DPEst])
);
CREATE TABLE [DeParaimportaFolha] (
    [Origem_DPImpFol] VARCHAR(50),
    [ValorPara_DPImpFol] VARCHAR(50),
    [ValorDe_DPImpFol] VARCHAR(50),
    PRIMARY KEY ([Origem_DPImpFol], [ValorDe_DPImpFol], [ValorPara_DPImpFol])
);
CREATE TABLE [DeclaracaoEscolar] (
    [CodFunc_DecEscolar] INT,
    [CodDepCad_DecEscolar] INT,
    [DataDeclaracao_DecEscolar] DATETIME,
    [Observacao_DecEscolar] VARCHAR(1000),
    [UsrAlt_DecEscolar] VARCHAR(8),
    [DataAlt_DecEscolar] DATETIME,
    [Anexos_DecEscolar] TINYINT,
    PRIMARY KEY ([CodDepCad_DecEscolar], [CodFunc_DecEscolar], [DataDeclaracao_DecEscolar])
);
CREATE TABLE [DeclaracoesMunicipais] (
    [Num_dm] INT IDENTITY(1,1),
    [Empresa_dm] SMALLINT,
    [DataGeracao_dm] DATETIME,
    [DataCad_dm] DATETIME,
    [UsrCad_dm] VARCHAR(8),
    [Tipo_dm] TINYINT,
    PRIMARY KEY ([Num_dm])
);
CREATE TABLE [DeclaracoesMunicipaisNotasFiscais] (
    [Num_dmnf] INT IDENTITY(1,1),
    [NumDm_dmnf] INT,
    [TipoNF_dmnf] TINYINT,
    [EmpresaNF_dmnf] SMALLINT,
    [NumNF_dmnf] INT,
    [SituacaoNF_dmnf] TINYINT,
    [DataCad_dmnf] DATETIME,
    [UsrCad_dmnf] VARCHAR(8),
    PRIMARY KEY ([Num_dmnf])
);
CREATE TABLE [Departamentos] (
    [Cod_cad] VARCHAR(5),
    [Descr_cad] VARCHAR(50),
    [Anexos_cad] TINYINT,
    [UsrAlt_Cad] VARCHAR(8),
    [DataAlt_Cad] DATETIME,
    [AtInat_Cad] TINYINT,
    PRIMARY KEY ([Cod_cad])
);
CREATE TABLE [Dependente] (
    [CodFunc_Dep] INT,
    [CodDepCad_Dep] INT,
    [DataCasam_Dep] DATETIME,
    [CartorioNasc_Dep] VARCHAR(150),
    [TermoNasc_Dep] VARCHAR(8),
    [LivroNasc_Dep] VARCHAR(6),
    [FolhaNasc_Dep] VARCHAR(4),
    [DataCertidao_Dep] DATETIME,
    [DataBaixa_Dep] DATETIME,
    [DepIrrf_Dep] TINYINT,
    [DepSalFam_Dep] TINYINT,
    [NumGPar_Dep] TINYINT,
    [UsrAlt_Dep] VARCHAR(8),
    [DataAlt_Dep] DATETIME,
    [Invalido_Dep] BIT,
    [Situacao_Dep] TINYINT,
    [Permanente_Dep] TINYINT,
    [Universitario_Dep] TINYINT,
    [DataInicio_Dep] DATETIME,
    [DataCancelamento_Dep] DATETIME,
    [PensaoAlim_Dep] BIT,
    [Percentual_Dep] NUMERIC(18,6),
    [Valor_Dep] NUMERIC(18,6),
    [DtInicioPens_Dep] DATETIME,
    [DtTerminoPens_Dep] DATETIME,
    [DataBaixaIRRF_Dep] DATETIME,
    PRIMARY KEY ([CodDepCad_Dep], [CodFunc_Dep])
);
CREATE TABLE [Depreciacao] (
    [Cod_dep] VARCHAR(100),
    [DataIncid_dep] DATETIME,
    [Desc_dep] VARCHAR(255),
    [UsrCad_dep] VARCHAR(8),
    [DataCad_dep] DATETIME,
    [UsrAlt_dep] VARCHAR(8),
    [DataAlt_dep] DATETIME,
    [Prazo_dep] TINYINT,
    [Taxa_dep] NUMERIC(18,6),
    [Anexos_dep] TINYINT,
    [Cap_Dep] VARCHAR(30),
    [CodDepAux_Dep] VARCHAR(100),
    PRIMARY KEY ([Cod_dep])
);
CREATE TABLE [DepreciacaoAno] (
    [NumPat_DepAno] INT,
    [Ano_DepAno] SMALLINT,
    [Valor_DepAno] NUMERIC(18,6),
    [UsrCad_DepAno] VARCHAR(8),
    [DataCad_DepAno] DATETIME,
    PRIMARY KEY ([Ano_DepAno], [NumPat_DepAno])
);
CREATE TABLE [DepreciacaoContaContabil] (
    [CodDep_depcc] VARCHAR(100),
    [NumMscPlc_depcc] SMALLINT,
    [AnoPlc_depcc] SMALLINT,
    [ContaPlc_depcc] VARCHAR(25),
    [DataCad_depcc] DATETIME,
    [UsrCad_depcc] VARCHAR(8),
    PRIMARY KEY ([AnoPlc_depcc], [CodDep_depcc], [ContaPlc_depcc], [NumMscPlc_depcc])
);
CREATE TABLE [DepreciacaoMes] (
    [NumPat_DepMes] INT,
    [Ano_DepMes] SMALLINT,
    [Empresa_DepMes] SMALLINT,
    [NumProc_DepMes] INT,
    [Obra_DepMes] VARCHAR(5),
    [CodIns_DepMes] VARCHAR(10),
    [DataDepreciacao_DepMes] DATETIME,
    [Valor_DepMes] NUMERIC(18,6),
    [Taxa_DepMes] NUMERIC(18,6),
    [ValDiferenca_DepMes] NUMERIC(18,6),
    PRIMARY KEY ([Ano_DepMes], [CodIns_DepMes], [DataDepreciacao_DepMes], [Empresa_DepMes], [NumPat_DepMes], [NumProc_DepMes], [Obra_DepMes])
);
CREATE TABLE [DescAcrManutencao] (
    [NumSeq_DescAcrMnt] INT,
    [NumMnt_DescAcrMnt] INT,
    [NumPatMnt_DescAcrMnt] INT,
    [Valor_DescAcrMnt] NUMERIC(18,6),
    [EmpDescCot_DescAcrMnt] SMALLINT,
    [CodFornDescCot_DescAcrMnt] INT,
    [NumCotDescCot_DescAcrMnt] INT,
    [NumSimDescCot_DescAcrMnt] INT,
    [CondicaoDescCot_DescAcrMnt] TINYINT,
    [Tipo_DescAcrMnt] BIT,
    [TipoDescCot_DescAcrMnt] TINYINT,
    PRIMARY KEY ([NumMnt_DescAcrMnt], [NumPatMnt_DescAcrMnt], [NumSeq_DescAcrMnt])
);
CREATE TABLE [DescCotacao] (
    [Empresa_DescCot] SMALLINT,
    [CodForn_DescCot] INT,
    [NumCot_DescCot] INT,
    [NumSim_DescCot] INT,
    [Condicao_DescCot] TINYINT,
    [Desconto_DescCot] NUMERIC(18,6),
    [Descricao_DescCot] VARCHAR(150),
    [HistLanc_DescCot] VARCHAR(500),
    [Cap_DescCot] VARCHAR(30),
    [DataAlt_DescCot] DATETIME,
    [UsrAlt_DescCot] VARCHAR(8),
    [Tipo_DescCot] TINYINT,
    PRIMARY KEY ([CodForn_DescCot], [Condicao_DescCot], [Empresa_DescCot], [NumCot_DescCot], [NumSim_DescCot], [Tipo_DescCot])
);
CREATE TABLE [DescItensContratoHist] (
    [Empresa_descIHist] SMALLINT,
    [Contrato_descIHist] INT,
    [NumHist_DescIHist] INT,
    [Item_descIHist] SMALLINT,
    [Cod_DescIHist] VARCHAR(5),
    [Taxa_descIHist] NUMERIC(18,6),
    [DtCriacao_descIHist] DATETIME,
    [Venc_descIHist] VARCHAR(5),
    [ItemProc_descIHist] VARCHAR(10),
    [Forn_descIHist] INT,
    [CAP_descIHist] VARCHAR(30),
    [Quem_descIHist] VARCHAR(8),
    [CodigoCmf_descIHist] VARCHAR(5),
    [ChqNominal_descIHist] VARCHAR(150),
    [Valor_descIHist] NUMERIC(18,6),
    [FornProcPrincipal_DescIHist] BIT,
    PRIMARY KEY ([Cod_DescIHist], [Contrato_descIHist], [Empresa_descIHist], [Item_descIHist], [NumHist_DescIHist])
);
CREATE TABLE [DescMedicao] (
    [Empresa_DescM] SMALLINT,
    [Contrato_DescM] INT,
    [CodMed_DescM] INT,
    [NumDescMed_DescM] INT,
    [Valor_DescM] NUMERIC(18,6),
    [Obs_DescM] VARCHAR(500),
    [CalcDesc_DescM] TINYINT,
    [Tipo_DescM] TINYINT,
    [CodMedOrigem_DescM] INT,
    [CodDescI_DescM] VARCHAR(5),
    [TaxaDescI_DescM] NUMERIC(18,6),
    [Item_descM] SMALLINT,
    PRIMARY KEY ([CodMed_DescM], [Contrato_DescM], [Empresa_DescM], [NumDescMed_DescM])
);
CREATE TABLE [DescontoCondicionalVinculado] (
    [Empresa_dcv] SMALLINT,
    [Obra_dcv] VARCHAR(5),
    [NumVend_dcv] INT,
    [NumParc_dcv] INT,
    [NumParcGer_dcv] INT,
    [Tipo_dcv] VARCHAR(3),
    [TipoValor_dcv] TINYINT,
    [Valor_dcv] NUMERIC(18,6),
    [ReferenciaDataLimite_dcv] TINYINT,
    [Dia_dcv] SMALLINT,
    [UsrCad_dcv] VARCHAR(8),
    [DataCad_dcv] DATETIME,
    PRIMARY KEY ([Empresa_dcv], [NumParcGer_dcv], [NumParc_dcv], [NumVend_dcv], [Obra_dcv], [Tipo_dcv])
);
CREATE TABLE [DescontoCondicionalVinculadoHist] (
    [Empresa_dcvh] SMALLINT,
    [Obra_dcvh] VARCHAR(5),
    [NumVend_dcvh] INT,
    [NumParc_dcvh] INT,
    [NumParcGer_dcvh] INT,
    [Tipo_dcvh] VARCHAR(3),
    [NumVhist_dcvh] INT,
    [TipoValor_dcvh] TINYINT,
    [Valor_dcvh] NUMERIC(18,6),
    [ReferenciaDataLimite_dcvh] TINYINT,
    [Dia_dcvh] SMALLINT,
    [UsrCad_dcvh] VARCHAR(8),
    [DataCad_dcvh] DATETIME,
    PRIMARY KEY ([Empresa_dcvh], [NumParcGer_dcvh], [NumParc_dcvh], [NumVend_dcvh], [NumVhist_dcvh], [Obra_dcvh], [Tipo_dcvh])
);
CREATE TABLE [DescontoContrato] (
    [Cod_DescCon] VARCHAR(5),
    [Descr_DescCon] VARCHAR(50),
    [AtInat_DescCon] TINYINT,
    [Taxa_DescCon] NUMERIC(18,6),
    [Venc_DescCon] VARCHAR(5),
    [ItemProc_DescCon] VARCHAR(10),
    [Forn_DescCon] INT,
    [Cap_DescCon] VARCHAR(30),
    [DataCad_DescCon] DATETIME,
    [UsrCad_DescCon] VARCHAR(8),
    [Tipo_DescCon] TINYINT,
    [CodigoCmf_DescCon] VARCHAR(5),
    [ChqNominal_DescCon] VARCHAR(150),
    [Valor_DescCon] NUMERIC(18,6),
    [TipoPgto_DescCon] TINYINT,
    [NumImp_DescCon] INT,
    [FornProcPrincipal_DescCon] BIT,
    [HistLanc_DescCon] VARCHAR(500),
    [HistLancPago_descCon] VARCHAR(500),
    [GeraTributoSobreRetencao_DescCon] BIT,
    PRIMARY KEY ([Cod_DescCon])
);
CREATE TABLE [DescontoCustas] (
    [Empresa_Dct] SMALLINT,
    [Obra_Dct] VARCHAR(5),
    [NumVend_Dct] INT,
    [Tipo_Dct] VARCHAR(3),
    [NumParc_Dct] INT,
    [NumParcGer_Dct] INT,
    [Num_Dct] SMALLINT,
    [ValCustas_Dct] NUMERIC(18,6),
    [UsrCad_Dct] VARCHAR(8),
    [DataCad_Dct] DATETIME,
    [NumCtp_Dct] INT,
    [CobrarTxAdm_Dct] TINYINT,
    [RepassarLocador_Dct] TINYINT,
    [CobrarCPMF_Dct] TINYINT,
    [Obs_Dct] VARCHAR(255),
    [CapRepasse_dct] VARCHAR(30),
    PRIMARY KEY ([Empresa_Dct], [NumParcGer_Dct], [NumParc_Dct], [NumVend_Dct], [Num_Dct], [Obra_Dct], [Tipo_Dct])
);
CREATE TABLE [Desenvolvedores] (
    [NumDes_des] INT,
    [Chave_des] TEXT,
    [DataCad_des] DATETIME,
    [Nome_des] VARCHAR(50),
    [NumVerAPI_des] TEXT,
    PRIMARY KEY ([NumDes_des])
);
CREATE TABLE [DiarioEquipamento] (
    [NumPatEqu_DiaEqu] INT,
    [NumSeq_DiaEqu] INT,
    [DataSaida_DiaEqu] DATETIME,
    [HorimetroSaida_DiaEqu] NUMERIC(18,6),
    [DataRetorno_DiaEqu] DATETIME,
    [HorimetroRetorno_DiaEqu] NUMERIC(18,6),
    [Origem_DiaEqu] VARCHAR(200),
    [Destino_DiaEqu] VARCHAR(200),
    [DescServ_DiaEqu] VARCHAR(255),
    [CodOperador_DiaEqu] INT,
    [UsrCad_DiaEqu] VARCHAR(8),
    [DataCad_DiaEqu] DATETIME,
    [UsrAlt_DiaEqu] VARCHAR(8),
    [DataAlt_DiaEqu] DATETIME,
    [AprovDesap_DiaEqu] BIT,
    [UsrAprov_DiaEqu] VARCHAR(8),
    [DataAprov_DiaEqu] DATETIME,
    [EmpObrLotacao_DiaEqu] SMALLINT,
    [CodObrLotacao_DiaEqu] VARCHAR(5),
    PRIMARY KEY ([NumPatEqu_DiaEqu], [NumSeq_DiaEqu])
);
CREATE TABLE [DiarioObra] (
    [Obra_dob] VARCHAR(5),
    [Empresa_dob] SMALLINT,
    [Data_dob] DATETIME,
    [Anexos_dob] TINYINT,
    [UsrCad_dob] VARCHAR(8),
    [Status_dob] BIT,
    [Num_dob] INT IDENTITY(1,1),
    PRIMARY KEY ([Num_dob])
);
CREATE TABLE [DicobWeb] (
    [Num_dcw] INT,
    [Empresa_dcw] SMALLINT,
    [Obra_dcw] VARCHAR(MAX),
    [NumVen_dcw] INT,
    [TipoParc_dcw] VARCHAR(MAX),
    [NumParc_dcw] INT,
    [NumParcGer_dcw] INT,
    [ValParc_dcw] FLOAT,
    [DataEnvio_dcw] DATETIME,
    [UsrEnvio_dcw] VARCHAR(MAX),
    [DataBaixaOcor_dcw] DATETIME,
    [UsrBaixa_dcw] VARCHAR(MAX),
    [MotivoBaixaOcor_dcw] TINYINT,
    [DataCalculo_dcw] DATETIME,
    [ValorComissao_dcw] FLOAT,
    [NumRemessa_dcw] INT,
    [TipoValorEnviado_dcw] TINYINT,
    PRIMARY KEY ([Num_dcw])
);
CREATE TABLE [DiferencaICMSCotacao] (
    [Empresa_dic] SMALLINT,
    [NumCot_dic] INT,
    [CodIns_dic] VARCHAR(10),
    [CondPag_dic] TINYINT,
    [CodForn_dic] INT,
    [CodNacao_dic] VARCHAR(5),
    [DescUF_dic] VARCHAR(5),
    [PorcDifICMS_dic] NUMERIC(8,6),
    [ValorDifICMS_dic] NUMERIC(18,6),
    PRIMARY KEY ([CodForn_dic], [CodIns_dic], [CodNacao_dic], [CondPag_dic], [DescUF_dic], [Empresa_dic], [NumCot_dic])
);
CREATE TABLE [DistribuicaoLucro] (
    [Id_dl] INT IDENTITY(1,1),
    [TipoContrato_dl] TINYINT,
    [Empresa_dl] SMALLINT,
    [Obra_dl] VARCHAR(5),
    [ItemProc_dl] VARCHAR(10),
    [ItemSI_dl] VARCHAR(10),
    [HistProcPag_dl] VARCHAR(30),
    [HistTransf_dl] VARCHAR(30),
    [UsrCad_dl] VARCHAR(8),
    [DataCad_dl] DATETIME,
    [CapDebito_dl] VARCHAR(30),
    [CategMovFin_dl] VARCHAR(5),
    [NumContratoEspecial_dl] INT,
    [GerarDocFiscalAutomatico_dl] BIT,
    PRIMARY KEY ([Id_dl])
);
CREATE TABLE [DistribuicaoLucroComposicaoCap] (
    [Iddlc_dlccp] INT,
    [Cap_dlccp] VARCHAR(30),
    PRIMARY KEY ([Cap_dlccp], [Iddlc_dlccp])
);
CREATE TABLE [DistribuicaoLucroComposicaoCategoria] (
    [Iddlc_dlcc] INT,
    [CategMovFin_dlcc] VARCHAR(5),
    PRIMARY KEY ([CategMovFin_dlcc], [Iddlc_dlcc])
);
CREATE TABLE [DistribuicaoLucroComposicaoObra] (
    [Iddlc_dlco] INT,
    [Empresa_dlco] SMALLINT,
    [Obra_dlco] VARCHAR(5),
    PRIMARY KEY ([Empresa_dlco], [Iddlc_dlco], [Obra_dlco])
);
CREATE TABLE [DistribuicaoLucroComposicaoSocio] (
    [Id_dlcs] INT IDENTITY(1,1),
    [Iddlc_dlcs] INT,
    [EmpresaSocio_dlcs] SMALLINT,
    [CodPesSocio_dlcs] INT,
    [PercentualSocio_dlcs] NUMERIC(18,15),
    PRIMARY KEY ([Id_dlcs])
);
CREATE TABLE [DistribuicaoLucroGerada] (
    [Id_dlg] INT IDENTITY(1,1),
    [Iddl_dlg] INT,
    [UsrCad_dlg] VARCHAR(8),
    [DataCad_dlg] DATETIME,
    [UsrAprov_dlg] VARCHAR(8),
    [DataAprov_dlg] DATETIME,
    [DataDistribuicao_dlg] DATETIME,
    [DataInicioApuracao_dlg] DATETIME,
    [DataFinalApurcao_dlg] DATETIME,
    PRIMARY KEY ([Id_dlg])
);
CREATE TABLE [DistribuicaoLucroGeradaSocio] (
    [Id_dlgs] INT IDENTITY(1,1),
    [Iddlg_dlgs] INT,
    [CodPes_dlgs] INT,
    [Empresa_dlgs] SMALLINT,
    [GeraProcesso_dlgs] BIT,
    [ValorReceita_dlgs] NUMERIC(18,2),
    [PercReceita_dlgs] NUMERIC(18,15),
    [ValorReceitaLiq_dlgs] NUMERIC(18,2),
    [ValorDespesa_dlgs] NUMERIC(18,2),
    [PercDespesa_dlgs] NUMERIC(18,15),
    [ValorDespesaLiq_dlgs] NUMERIC(18,2),
    [TipoPgto_dlgs] TINYINT,
    [StatusPgto_dlgs] TINYINT,
    [ObraCreditoTranfBco_dlgs] VARCHAR(5),
    [CapCredito_dlgs] VARCHAR(30),
    [ValorDespesaSocio_dlgs] NUMERIC(18,2),
    [ObraInsumo_dlgs] VARCHAR(5),
    [ItemProcesso_dlgs] VARCHAR(10),
    [InsumoPlanejado_dlgs] VARCHAR(10),
    [Produto_dlgs] INT,
    [Contrato_dlgs] INT,
    [Item_dlgs] VARCHAR(20),
    [Comp_dlgs] VARCHAR(20),
    PRIMARY KEY ([Id_dlgs])
);
CREATE TABLE [DistribuicaoLucroGeradaSocioProcPgto] (
    [Id_dlgsp] INT,
    [Empresa_dlgsp] SMALLINT,
    [Obra_dlgsp] VARCHAR(5),
    [NumProc_dlgsp] INT,
    PRIMARY KEY ([Empresa_dlgsp], [Id_dlgsp], [NumProc_dlgsp], [Obra_dlgsp])
);
CREATE TABLE [DistribuicaoLucroGeradaSocioTransfBco] (
    [Id_dlgst] INT,
    [EmpresaTb_dlgst] SMALLINT,
    [NumDocTb_dlgst] VARCHAR(15),
    [DataTb_dlgst] DATETIME,
    [BcoDebTb_dlgst] SMALLINT,
    [ContaDebTb_dlgst] VARCHAR(20),
    PRIMARY KEY ([BcoDebTb_dlgst], [ContaDebTb_dlgst], [DataTb_dlgst], [EmpresaTb_dlgst], [Id_dlgst], [NumDocTb_dlgst])
);
CREATE TABLE [DistribuicaoLucroGeradaValor] (
    [Id_dlgv] INT IDENTITY(1,1),
    [Iddlg_dlgv] INT,
    [Composicao_dlgv] TINYINT,
    [TipoValor_dlgv] TINYINT,
    [Valor_dlgv] NUMERIC(18,2),
    [Descricao_dlgv] VARCHAR(255),
    PRIMARY KEY ([Id_dlgv])
);
CREATE TABLE [DistribuicaoLucroGeradaValorControleFin] (
    [Id_dlgvc] INT IDENTITY(1,1),
    [Iddlgv_dlgvc] INT,
    [Empresa_dlgvc] INT,
    [Banco_dlgvc] INT,
    [Conta_dlgvc] VARCHAR(20),
    [NumEs_dlgvc] INT,
    [EntSai_dlgvc] TINYINT,
    [Obra_dlgvc] VARCHAR(5),
    [DataEs_dlgvc] DATETIME,
    [Valor_dlgvc] NUMERIC(18,2),
    PRIMARY KEY ([Id_dlgvc])
);
CREATE TABLE [DistribuicaoLucroGeradaValorDespSocio] (
    [Id_dlgvd] INT IDENTITY(1,1),
    [Iddlgv_dlgvd] INT,
    [EmpresaSocio_dlgvd] SMALLINT,
    [CodPesSocio_dlgvd] INT,
    [PercentualSocio_dlgvd] NUMERIC(18,15),
    [Valor_dlgvd] NUMERIC(18,2),
    PRIMARY KEY ([Id_dlgvd])
);
CREATE TABLE [DistribuicaoLucroGeradaValorDistrato] (
    [Id_dlgvd] INT IDENTITY(1,1),
    [Iddlgv_dlgvd] INT,
    [Empresa_dlgvd] INT,
    [Obra_dlgvd] VARCHAR(5),
    [NumVend_dlgvd] INT,
    [NumVhist_dlgvd] INT,
    [Num_dlgvd] INT,
    [DataDistrato_dlgvd] DATETIME,
    [ValTotDistrato_dlgvd] NUMERIC(18,2),
    [Banco_dlgvd] INT,
    [Conta_dlgvd] VARCHAR(20),
    PRIMARY KEY ([Id_dlgvd])
);
CREATE TABLE [DistribuicaoLucroGeradaValorProcesso] (
    [Id_dlgvp] INT IDENTITY(1,1),
    [Iddlgv_dlgvp] INT,
    [Empresa_dlgvp] INT,
    [Obra_dlgvp] VARCHAR(5),
    [Num_dlgvp] INT,
    [NumParc_dlgvp] SMALLINT,
    [DataPgto_dlgvp] DATETIME,
    [Valor_dlgvp] NUMERIC(18,2),
    [Banco_dlgvp] INT,
    [Conta_dlgvp] VARCHAR(20),
    PRIMARY KEY ([Id_dlgvp])
);
CREATE TABLE [DistribuicaoLucroGeradaValorRecebePgtoDiv] (
    [Id_dlgvr] INT IDENTITY(1,1),
    [Iddlgv_dlgvr] INT,
    [Empresa_dlgvr] INT,
    [Obra_dlgvr] VARCHAR(5),
    [NumVend_dlgvr] INT,
    [NumParc_dlgvr] INT,
    [NumParcGer_dlgvr] INT,
    [Tipo_dlgvr] VARCHAR(3),
    [NumReceb_dlgvr] INT,
    [TipoRpg_dlgvr] VARCHAR(1),
    [NumCont_dlgvr] INT,
    [DataReceita_dlgvr] DATETIME,
    [PercentValor_dlgvr] NUMERIC(18,2),
    [Banco_dlgvr] INT,
    [Conta_dlgvr] VARCHAR(20),
    PRIMARY KEY ([Id_dlgvr])
);
CREATE TABLE [DistribuicaoLucroGeradaValorTransfBco] (
    [Id_dlgvt] INT IDENTITY(1,1),
    [Iddlgv_dlgvt] INT,
    [Empresa_dlgvt] INT,
    [ContaDeb_dlgvt] VARCHAR(20),
    [BcoDeb_dlgvt] INT,
    [ObraDeb_dlgvt] VARCHAR(5),
    [EmpresaCred_dlgvt] INT,
    [BcoCred_dlgvt] INT,
    [ContaCred_dlgvt] VARCHAR(20),
    [ObraCred_dlgvt] VARCHAR(5),
    [NumDoc_dlgvt] INT,
    [Data_dlgvt] DATETIME,
    [Valor_dlgvt] NUMERIC(18,2),
    PRIMARY KEY ([Id_dlgvt])
);
CREATE TABLE [Divulgacao] (
    [Cod_dvg] SMALLINT,
    [Descr_dvg] VARCHAR(50),
    [Login_dvg] VARCHAR(8),
    [DtCad_dvg] DATETIME,
    [AtInat_dvg] TINYINT,
    PRIMARY KEY ([Cod_dvg])
);
CREATE TABLE [DocumentoCampoFormato] (
    [NumEtc_dcf] INT,
    [NumCons_dcf] INT,
    [NumEcg_dcf] INT,
    [Campo_dcf] VARCHAR(128),
    [Formatacao_dcf] VARCHAR(30),
    [IntExtCons_dcf] TINYINT,
    [IntExtEstrut_dcf] TINYINT,
    PRIMARY KEY ([Campo_dcf], [IntExtCons_dcf], [IntExtEstrut_dcf], [NumCons_dcf], [NumEcg_dcf], [NumEtc_dcf])
);
CREATE TABLE [DocumentoParametro] (
    [NumEtc_dpr] INT,
    [Parametro_dpr] VARCHAR(130),
    [NumCons_dpr] INT,
    [NumEcg_dpr] INT,
    [Tipo_dpr] TINYINT,
    [Descr_dpr] VARCHAR(250),
    [ValorDef_dpr] NTEXT,
    [Origem_dpr] INT,
    [IntExtCons_dpr] TINYINT,
    [IntExtEstrut_dpr] TINYINT,
    [ConsParam_dpr] TINYINT,
    [Restrito_dpr] BIT,
    [MultiSelecao_dpr] BIT,
    PRIMARY KEY ([IntExtCons_dpr], [IntExtEstrut_dpr], [NumCons_dpr], [NumEcg_dpr], [NumEtc_dpr], [Parametro_dpr])
);
CREATE TABLE [DocumentoTexto] (
    [NumEtc_dtx] INT,
    [NumCons_dtx] INT,
    [NumEcg_dtx] INT,
    [Texto_dtx] NTEXT,
    [IntExtCons_dtx] TINYINT,
    [IntExtEstrut_dtx] TINYINT,
    PRIMARY KEY ([IntExtCons_dtx], [IntExtEstrut_dtx], [NumCons_dtx], [NumEcg_dtx], [NumEtc_dtx])
);
CREATE TABLE [EPIAmbTrabalho] (
    [CodAmbTr_epiAmbTrab] VARCHAR(30),
    [CodTes_epiAmbTrab] VARCHAR(20),
    [TipoTabTes_epiAmbTrab] SMALLINT,
    [CodEqiProtec_epiAmbTrab] VARCHAR(10),
    [EficaciaEpi_epiAmbTrab] BIT,
    [MedProtecao_epiAmbTrab] BIT,
    [CondFuncto_epiAmbTrab] BIT,
    [PrzValid_epiAmbTrab] BIT,
    [PeriodicTroca_epiAmbTrab] BIT,
    [Higienizacao_epiAmbTrab] BIT,
    [DataAlt_epiAmbTrab] DATETIME,
    [UsrAlt_epiAmbTrab] VARCHAR(8),
    PRIMARY KEY ([CodAmbTr_epiAmbTrab], [CodEqiProtec_epiAmbTrab], [CodTes_epiAmbTrab], [TipoTabTes_epiAmbTrab])
);
CREATE TABLE [EficaciaTr] (
    [Empresa_Efic] SMALLINT,
    [NumSolTre_Efic] INT,
    [DataAvEfic_Efic] DATETIME,
    [Caminho_Efic] VARCHAR(255),
    [Procede_Efic] TINYINT,
    [Responsavel_Efic] VARCHAR(255),
    [Obs_Efic] VARCHAR(255),
    [UsrCad_Efic] VARCHAR(8),
    [DataCad_Efic] DATETIME,
    [UsrPrev_Efic] VARCHAR(8),
    [DataPrev_Efic] DATETIME,
    [Anexos_Efic] TINYINT,
    PRIMARY KEY ([Empresa_Efic], [NumSolTre_Efic])
);
CREATE TABLE [EmailCorporativo] (
    [EmailRemetente_EmailCorp] VARCHAR(150),
    [ServidorSMTP_EmailCorp] VARCHAR(150),
    [NomeRemetente_EmailCorp] VARCHAR(150),
    [UsuarioSMTP_EmailCorp] VARCHAR(150),
    [SenhaSMTP_EmailCorp] VARCHAR(1024),
    [DataAlt_EmailCorp] DATETIME,
    [UsrAlt_EmailCorp] VARCHAR(8),
    [TipoEnvio_EmailCorp] VARCHAR(15),
    [Token_EmailCorp] TEXT,
    PRIMARY KEY ([EmailRemetente_EmailCorp])
);
CREATE TABLE [EmailsBloqueados] (
    [Num_emb] INT IDENTITY(1,1),
    [Email_emb] VARCHAR(150),
    [Log_emb] INT,
    [DataCriacao_emb] DATETIME,
    PRIMARY KEY ([Num_emb])
);
CREATE TABLE [EmpEncTributo] (
    [Empresa_EncTri] SMALLINT,
    [NumEnc_EncTri] INT,
    [NumTri_EncTri] INT,
    [Tipo_EncTri] TINYINT,
    PRIMARY KEY ([Empresa_EncTri], [NumEnc_EncTri], [NumTri_EncTri], [Tipo_EncTri])
);
CREATE TABLE [EmpFiscalCTe] (
    [Empresa_ecte] SMALLINT,
    [NumeroNSU_ecte] VARCHAR(15),
    [ChaveCTe_ecte] VARCHAR(44),
    [ArquivoXML_ecte] TEXT,
    PRIMARY KEY ([Empresa_ecte], [NumeroNSU_ecte])
);
CREATE TABLE [EmpFiscalICMS] (
    [Empresa_efisc] SMALLINT,
    [Data_efisc] DATETIME,
    [ContribuinteICMS_efisc] BIT,
    [PossuiBeneficioICMS_efisc] BIT,
    [AliquotaICMSFixa_efisc] NUMERIC(18,15),
    [UsrCad_efisc] VARCHAR(8),
    [DataCad_efisc] DATETIME,
    PRIMARY KEY ([Data_efisc], [Empresa_efisc])
);
CREATE TABLE [EmpResponsavel] (
    [Empresa_epr] SMALLINT,
    [CodPes_epr] INT,
    [CodCargo_epr] VARCHAR(5),
    [ImprimeAssinatura_epr] BIT,
    [RespPrincipal_epr] BIT,
    [UsrCad_epr] VARCHAR(8),
    [DataCad_epr] DATETIME,
    [CodQualifAssinante_epr] VARCHAR(3),
    [ContadorResponsavel_epr] BIT,
    [SignatarioSped_epr] BIT,
    [RespContatoESocial_epr] BIT,
    [RespInformacoesESocial_epr] BIT,
    [EncarregadoLgpd_epr] BIT,
    [RespRegistroRecebiveis_epr] BIT,
    PRIMARY KEY ([CodPes_epr], [Empresa_epr])
);
CREATE TABLE [EmpRhEncObra] (
    [Num_Enc] INT,
    [EmpProcLot_Enc] SMALLINT,
    [ObraProcLot_Enc] VARCHAR(5),
    [EmpMesFech_Enc] SMALLINT,
    [DataFolhaMesFech_Enc] DATETIME,
    [TipoEnc_Enc] TINYINT,
    [TipoFolha_Enc] TINYINT,
    [TipoObra_Enc] BIT,
    [ValorTotal_Enc] NUMERIC(18,6),
    [ValorAPagar_Enc] NUMERIC(18,6),
    [NumProc_Enc] INT,
    [DataCad_Enc] DATETIME,
    [UsrCad_Enc] VARCHAR(8),
    [Excluido_Enc] BIT,
    [DataExclusao_Enc] DATETIME,
    [UsrExclusao_Enc] VARCHAR(8),
    [EmpPagadora_Enc] SMALLINT,
    [ObraPagadora_Enc] VARCHAR(5),
    [Ident_Enc] VARCHAR(14),
    PRIMARY KEY ([Num_Enc])
);
CREATE TABLE [EmpresaProcContabilProUAU] (
    [Empresa_epcpu] SMALLINT,
    [Ano_epcpu] INT,
    [MesInicial_epcpu] SMALLINT,
    [MesFinal_epcpu] SMALLINT,
    [DataCad_epcpu] DATETIME,
    [UsrCad_epcpu] VARCHAR(8),
    [Status_hpcp] TINYINT,
    PRIMARY KEY ([Empresa_epcpu])
);
CREATE TABLE [EmprestimoFunc] (
    [Num_timo] SMALLINT,
    [NumCapRH_timo] INT,
    [CodProvDesc_timo] SMALLINT,
    [Valor_timo] NUMERIC(18,6),
    [ValorCobr_timo] NUMERIC(18,6),
    [QtdeParc_timo] SMALLINT,
    [ValorParc_timo] NUMERIC(18,6),
    [DataInicio_timo] DATETIME,
    [DataFim_timo] DATETIME,
    [DataCad_timo] DATETIME,
    [UsrCad_timo] VARCHAR(8),
    [Anexos_timo] TINYINT,
    [EmpresaProc_timo] SMALLINT,
    [NumProc_timo] INT,
    [ObraProc_timo] VARCHAR(5),
    [CodProvDescAcresc_timo] SMALLINT,
    [Tipo_timo] TINYINT,
    [DataInicioParc_timo] DATETIME,
    [InstitFinanceira_timo] SMALLINT,
    [NumContrato_timo] VARCHAR(15),
    PRIMARY KEY ([CodProvDesc_timo], [NumCapRH_timo], [Num_timo])
);
CREATE TABLE [EmprestimoMovFunc] (
    [NumEmprestimo_EmpFunc] SMALLINT,
    [NumCapRH_EmpFunc] INT,
    [CodProvDesc_EmpFunc] SMALLINT,
    [NumMovF_EmpFunc] INT,
    [ValorParc_EmpFunc] NUMERIC(18,6),
    PRIMARY KEY ([CodProvDesc_EmpFunc], [NumCapRH_EmpFunc], [NumEmprestimo_EmpFunc], [NumMovF_EmpFunc])
);
CREATE TABLE [EntSaiEmpAplic] (
    [Empresa_es] SMALLINT,
    [Banco_es] SMALLINT,
    [Conta_es] VARCHAR(20),
    [Num_es] INT,
    [EntSai_es] TINYINT,
    [Obra_es] VARCHAR(5),
    [Data_es] DATETIME,
    [Usuario_es] VARCHAR(8),
    [Valor_es] NUMERIC(18,6),
    [Natureza_es] VARCHAR(30),
    [Cap_es] VARCHAR(30),
    [MesPL_es] DATETIME,
    [NumDoc_es] VARCHAR(50),
    [Emissao_es] VARCHAR(25),
    [HistLanc_es] VARCHAR(500),
    [CategMovFin_es] VARCHAR(5),
    [NumAplic_es] INT,
    [StatusAplic_es] TINYINT,
    [NumSeq_es] INT,
    [Anexos_es] TINYINT,
    [DataCad_es] DATETIME,
    [LancManual_es] BIT,
    [PossuiLink_es] BIT,
    [DataExtratoAud_es] DATETIME,
    [TipoControle_es] TINYINT,
    [ClienteVenda_es] INT,
    [NumDev_es] INT,
    [ObraFisc_es] VARCHAR(5),
    [NumApi_es] SMALLINT,
    PRIMARY KEY ([Banco_es], [Conta_es], [Empresa_es], [EntSai_es], [Num_es])
);
CREATE TABLE [EntSaiEmpAplicDadosProcParam] (
    [Empresa_esdpp] SMALLINT,
    [Banco_esdpp] SMALLINT,
    [Conta_esdpp] VARCHAR(20),
    [Num_esdpp] INT,
    [EntSai_esdpp] TINYINT,
    [Obra_esdpp] VARCHAR(5),
    [NumProc_esdpp] INT,
    PRIMARY KEY ([Banco_esdpp], [Conta_esdpp], [Empresa_esdpp], [EntSai_esdpp], [Num_esdpp])
);
CREATE TABLE [EntSaiEmpAplicLink] (
    [EmpresaLink_esl] SMALLINT,
    [BancoLink_esl] SMALLINT,
    [ContaLink_esl] VARCHAR(20),
    [NumLink_esl] INT,
    [EntSaiLink_esl] TINYINT,
    [Banco_esl] SMALLINT,
    [Conta_esl] VARCHAR(20),
    [Num_esl] INT,
    [EntSai_esl] TINYINT,
    [UsrCad_esl] VARCHAR(8),
    [DataCad_esl] DATETIME
);
CREATE TABLE [EntSaiEmpAplicRecebePgto] (
    [Empresa_esrp] SMALLINT,
    [Banco_esrp] SMALLINT,
    [Conta_esrp] VARCHAR(20),
    [Num_esrp] INT,
    [EntSai_esrp] TINYINT,
    [NumReceb_esrp] INT,
    [TipoRpg_esrp] VARCHAR(1),
    [NumContRpg_esrp] SMALLINT,
    PRIMARY KEY ([Banco_esrp], [Conta_esrp], [Empresa_esrp], [EntSai_esrp], [Num_esrp])
);
CREATE TABLE [EntidadeEducativa] (
    [CodPes_educ] INT,
    [DataAlt_educ] DATETIME,
    [UsrAlt_educ] VARCHAR(8),
    [Anexos_educ] TINYINT,
    [NumEst_educ] SMALLINT,
    [Numero_educ] INT IDENTITY(1,1),
    PRIMARY KEY ([Numero_educ])
);
CREATE TABLE [Entrada] (
    [Empresa_ent] SMALLINT,
    [NumEnt_ent] INT,
    [Obra_ent] VARCHAR(5),
    [Ins_ent] VARCHAR(10),
    [NumProc_ent] INT,
    [NumOC_ent] INT,
    [NumCot_ent] INT,
    [ControlaEst_ent] TINYINT,
    [Qtde_ent] NUMERIC(18,6),
    [ValPrecoUnit_ent] NUMERIC(18,6),
    [DataCad_ent] DATETIME,
    [UsrCad_ent] VARCHAR(8),
    PRIMARY KEY ([Empresa_ent], [NumEnt_ent])
);
CREATE TABLE [Entrega] (
    [Empresa_ent] SMALLINT,
    [NumCot_ent] INT,
    [CondPag_ent] TINYINT,
    [CodForn_ent] INT,
    [Num_ent] INT,
    [TipoComent_ent] TINYINT,
    [DataEntrega_ent] DATETIME,
    [UsrCad_ent] VARCHAR(8),
    [DataCad_ent] DATETIME,
    PRIMARY KEY ([CodForn_ent], [CondPag_ent], [Empresa_ent], [NumCot_ent], [Num_ent])
);
CREATE TABLE [Envelopes] (
    [Num_env] INT IDENTITY(1,1),
    [NumInt_env] INT,
    [NumExterno_env] VARCHAR(512),
    [ParametrosExterno_env] TEXT,
    [Descricao_env] VARCHAR(60),
    [UsrCad_env] VARCHAR(8),
    [DataCad_env] DATETIME,
    [UsrAlt_env] VARCHAR(8),
    [DataAlt_env] DATETIME,
    [Status_env] TINYINT,
    [TipoProcessoVinc_env] INT,
    PRIMARY KEY ([Num_env])
);
CREATE TABLE [EnvelopesAssinaturas] (
    [Num_enva] INT IDENTITY(1,1),
    [NumEnvd_enva] INT,
    [Email_enva] VARCHAR(200),
    [Nome_enva] VARCHAR(100),
    [Status_enva] TINYINT,
    [Ordem_enva] TINYINT,
    [AcaoSignatario_enva] TINYINT,
    PRIMARY KEY ([Num_enva])
);
CREATE TABLE [EnvelopesDocs] (
    [Num_envd] INT IDENTITY(1,1),
    [NumEnv_envd] INT,
    [Nome_envd] VARCHAR(60),
    [Extensao_envd] VARCHAR(6),
    [Ordem_envd] TINYINT,
    [ParametroExterno_envd] TEXT
);
CREATE TABLE [EnvolvidosTreinamento] (
    [Numero_Treina] INT,
    [CodigoPes_Treina] INT,
    [Obs_treina] VARCHAR(50),
    [Emp_treina] SMALLINT,
    [Anexos_Treina] TINYINT,
    PRIMARY KEY ([CodigoPes_Treina], [Emp_treina], [Numero_Treina])
);
CREATE TABLE [EpcEpiAmbTrabFunc] (
    [Num_EpiEpcF] INT,
    [NumCapRH_EpiEpcF] INT,
    [NumExpRFun_EpiEpcF] SMALLINT,
    [NumAmbTrF_EpiEpcF] SMALLINT,
    [NumRiscAmb_EpiEpcF] INT,
    [CodEqiProtec_EpiEpcF] VARCHAR(10),
    [TipoEquip_EpiEpcF] TINYINT,
    [DescEPC_EpiEpcF] VARCHAR(70),
    [EficEpc_EpiEpcF] BIT,
    [EficEpi_EpiEpcF] BIT,
    [MedProtecao_EpiEpcF] BIT,
    [CondFuncto_EpiEpcF] BIT,
    [PrzValid_EpiEpcF] BIT,
    [PeriodicTroca_EpiEpcF] BIT,
    [Higienizacao_EpiEpcF] BIT,
    [DataAlt_EpiEpcF] DATETIME,
    [UsrAlt_EpiEpcF] VARCHAR(8),
    PRIMARY KEY ([NumAmbTrF_EpiEpcF], [NumCapRH_EpiEpcF], [NumExpRFun_EpiEpcF], [NumRiscAmb_EpiEpcF], [Num_EpiEpcF])
);
CREATE TABLE [EquipProtecaoAmbTrab] (
    [CodAmbTr_epa] VARCHAR(30),
    [CodTes_epa] VARCHAR(20),
    [TipoTabTes_epa] SMALLINT,
    [CodObr_epa] VARCHAR(5),
    [EmpObr_epa] SMALLINT,
    [CodEqiProtec_epa] VARCHAR(10),
    [EficaciaEpi_epa] BIT,
    [MedProtecao_epa] BIT,
    [CondFuncto_epa] BIT,
    [PrzValid_epa] BIT,
    [PeriodicTroca_epa] BIT,
    [Higienizacao_epa] BIT,
    [UsrAlt_epa] VARCHAR(8),
    [DataAlt_epa] DATETIME,
    PRIMARY KEY ([CodAmbTr_epa], [CodEqiProtec_epa], [CodObr_epa], [CodTes_epa], [EmpObr_epa], [TipoTabTes_epa])
);
CREATE TABLE [Equipamento] (
    [NumPat_Equ] INT,
    [TipoControle_Equ] BIT,
    [DataAlt_Equ] DATETIME,
    [UsrAlt_Equ] VARCHAR(8),
    [Anexo_Equ] TINYINT,
    [AnoFab_Equ] NUMERIC(4,0),
    [ModFab_Equ] NUMERIC(4,0),
    [Placa_Equ] VARCHAR(8),
    [NumSerieChassi_Equ] VARCHAR(30),
    [Renavan_Equ] VARCHAR(20),
    [CodCatEqu_Equ] INT,
    [CodCorEqu_Equ] INT,
    [CapacTanque_Equ] NUMERIC(18,6),
    PRIMARY KEY ([NumPat_Equ])
);
CREATE TABLE [EquipamentoProtecao] (
    [CodEqiProtec_ep] VARCHAR(10),
    [CertAprov_ep] VARCHAR(20),
    [CertRegFab_ep] VARCHAR(20),
    [UsoEquip_ep] TINYINT,
    [Validade_ep] INT,
    [Observacao_ep] VARCHAR(255),
    [DataAlt_ep] DATETIME,
    [UsrAlt_ep] VARCHAR(8),
    PRIMARY KEY ([CodEqiProtec_ep])
);
CREATE TABLE [EquipamentoProtecaoIndividual] (
    [Num_epi] INT IDENTITY(1,1),
    [CodIns_epi] VARCHAR(10),
    [CertifAprovDocAval_epi] VARCHAR(255),
    [AtivoInativo_epi] TINYINT,
    [UsrAlt_epi] VARCHAR(8),
    [DataAlt_epi] DATETIME,
    [Anexo_epi] TINYINT,
    PRIMARY KEY ([Num_epi])
);
CREATE TABLE [Estabelecimento] (
    [Num_Est] SMALLINT IDENTITY(1,1),
    [CodEmp_Est] SMALLINT,
    [CodObr_Est] VARCHAR(5),
    [CodAtvEco_Est] VARCHAR(8),
    [AliqGilRat_Est] NUMERIC(8,5),
    [NumProcRat_Est] INT,
    [Fap_Est] NUMERIC(8,5),
    [NumProcFap_Est] INT,
    [TipoCaepf_Est] TINYINT,
    [IndSubstPatrObra_Est] TINYINT,
    [NumProcAprendiz_Est] INT,
    [NumProcPCD_Est] INT,
    [DataInicio_Est] DATETIME,
    [DataTermino_Est] DATETIME,
    [DataAlt_Est] DATETIME,
    [UsrAlt_Est] VARCHAR(8),
    [EnviaFAPeSocial_Est] BIT,
    PRIMARY KEY ([Num_Est])
);
CREATE TABLE [Estabelecimentos] (
    [Num_est] SMALLINT IDENTITY(1,1),
    [Conta_est] VARCHAR(20),
    [Banco_est] SMALLINT,
    [Empresa_est] SMALLINT,
    [NumAdq_est] TINYINT,
    [UsrCad_est] VARCHAR(8),
    [CodEstab_est] VARCHAR(15),
    [Descr_est] VARCHAR(50),
    [TokenIntegracao_est] TEXT,
    [DataCad_est] DATETIME,
    [AtInat_est] TINYINT,
    [NumProduto_est] INT,
    PRIMARY KEY ([Num_est])
);
CREATE TABLE [EstabelecimentosObras] (
    [NumEst_esob] SMALLINT,
    [Empresa_esob] SMALLINT,
    [Obra_esob] VARCHAR(5),
    [UsrCad_esob] VARCHAR(8),
    [DataCad_esob] DATETIME,
    PRIMARY KEY ([Empresa_esob], [NumEst_esob], [Obra_esob])
);
CREATE TABLE [EstagioGeralTerreno] (
    [Codigo_EstGTerr] VARCHAR(20),
    [Descricao_EstGTerr] VARCHAR(100),
    [UsrCad_EstGTerr] VARCHAR(8),
    [DataCad_EstGTerr] DATETIME,
    [UsrAlt_EstGTerr] VARCHAR(8),
    [DataAlt_EstGTerr] DATETIME,
    [AtInat_EstGTerr] TINYINT,
    [Anexos_EstGTerr] TINYINT,
    [Tipo_EstGTerr] TINYINT,
    PRIMARY KEY ([Codigo_EstGTerr])
);
CREATE TABLE [EstagioTerreno] (
    [CodTerr_EstTerr] VARCHAR(20),
    [CodEstagio_EstTerr] VARCHAR(20),
    [Num_EstTerr] SMALLINT,
    [UsrCad_EstTerr] VARCHAR(8),
    [DataCad_EstTerr] DATETIME,
    [Anexos_EstTerr] TINYINT,
    [Observacao_EstTerr] VARCHAR(2000),
    [Tipo_EstTerr] TINYINT,
    PRIMARY KEY ([CodEstagio_EstTerr], [CodTerr_EstTerr], [Num_EstTerr])
);
CREATE TABLE [EstoqueTemp] (
    [Empresa_tmp] SMALLINT,
    [Obra_tmp] VARCHAR(5),
    [Item_tmp] VARCHAR(50),
    [Mes_tmp] DATETIME,
    [Comp_tmp] VARCHAR(10),
    [Prod_tmp] INT,
    [Contrato_tmp] INT,
    [Ins_tmp] VARCHAR(10),
    [NumProc_tmp] INT,
    [InsumoProc_tmp] VARCHAR(10),
    [EstSai_tmp] TINYINT,
    [Qtde_tmp] NUMERIC(30,18),
    [Preco_tmp] NUMERIC(30,18),
    [CompPrecoReal_tmp] NUMERIC(18,6),
    PRIMARY KEY ([Comp_tmp], [Contrato_tmp], [Empresa_tmp], [EstSai_tmp], [InsumoProc_tmp], [Ins_tmp], [Item_tmp], [Mes_tmp], [NumProc_tmp], [Obra_tmp], [Prod_tmp])
);
CREATE TABLE [EstruturaAprovacao] (
    [Num_EstAp] INT IDENTITY(1,1),
    [Descricao_EstAp] VARCHAR(100),
    [Anexos_EstAp] TINYINT,
    [QuemCad_EstAp] VARCHAR(8),
    [Atlnat_EstAp] TINYINT,
    [DataCad_EstAp] DATETIME,
    [DataAlt_EstAp] DATETIME,
    [UsrAlt_EstAp] VARCHAR(8),
    [ValidaPor_EstAp] TINYINT,
    PRIMARY KEY ([Num_EstAp])
);
CREATE TABLE [EstruturaConsulta] (
    [Num_etc] INT,
    [Nome_etc] VARCHAR(250),
    [Descr_etc] VARCHAR(500),
    [UsrCad_etc] VARCHAR(8),
    [DataCad_etc] DATETIME,
    [IntExt_etc] TINYINT,
    PRIMARY KEY ([IntExt_etc], [Num_etc])
);
CREATE TABLE [EstruturaConsultaGeral] (
    [NumEtc_ecg] INT,
    [NumCons_ecg] INT,
    [Num_ecg] INT,
    [NumEcgPai_ecg] INT,
    [NumConsPai_ecg] INT,
    [NumEtcPai_ecg] INT,
    [IntExtCons_ecg] TINYINT,
    [IntExtEstrut_ecg] TINYINT,
    [IntExtConsPai_ecg] TINYINT,
    [IntExtEstrutPai_ecg] TINYINT,
    PRIMARY KEY ([IntExtCons_ecg], [IntExtEstrut_ecg], [NumCons_ecg], [NumEtc_ecg], [Num_ecg])
);
CREATE TABLE [EstruturaContrato] (
    [Empresa_est] SMALLINT,
    [Contrato_est] INT,
    [Item_est] SMALLINT,
    [Sequencia_est] VARCHAR(20),
    [Serv_est] VARCHAR(10),
    [Tipo_est] TINYINT,
    [CodItem_est] VARCHAR(30),
    [Qtde_est] NUMERIC(18,6),
    [Usuario_est] VARCHAR(8),
    PRIMARY KEY ([Contrato_est], [Empresa_est], [Item_est], [Sequencia_est])
);
CREATE TABLE [EstruturaContratoHist] (
    [Empresa_estHist] SMALLINT,
    [Contrato_estHist] INT,
    [NumHist_esthist] INT,
    [Item_estHist] SMALLINT,
    [Sequencia_estHist] VARCHAR(20),
    [Serv_estHist] VARCHAR(10),
    [Tipo_estHist] TINYINT,
    [CodItem_estHist] VARCHAR(30),
    [Qtde_estHist] NUMERIC(18,6),
    [Preco_estHist] NUMERIC(18,6),
    [Usuario_estHist] VARCHAR(8),
    PRIMARY KEY ([Contrato_estHist], [Empresa_estHist], [Item_estHist], [NumHist_esthist], [Sequencia_estHist])
);
CREATE TABLE [EstruturaOrca] (
    [Empresa_eo] SMALLINT,
    [Obra_eo] VARCHAR(5),
    [NumOrca_eo] INT,
    [Item_eo] VARCHAR(50),
    [Serv_eo] VARCHAR(10),
    [Sequencia_eo] VARCHAR(20),
    [Tipo_eo] TINYINT,
    [CodItem_eo] VARCHAR(30),
    [Qtde_eo] NUMERIC(18,6),
    [Valor_eo] NUMERIC(18,6),
    [Usuario_eo] VARCHAR(8),
    [Dini_eo] DATETIME,
    [Dfim_eo] DATETIME,
    PRIMARY KEY ([Empresa_eo], [Item_eo], [NumOrca_eo], [Obra_eo], [Sequencia_eo], [Serv_eo])
);
CREATE TABLE [EstruturaOrcaCronograma] (
    [Empresa_eoc] SMALLINT,
    [Obra_eoc] VARCHAR(5),
    [NumOrca_eoc] INT,
    [Serv_eoc] VARCHAR(10),
    [Item_eoc] VARCHAR(50),
    [Periodo_eoc] DATETIME,
    [Sequencia_eoc] VARCHAR(20),
    [Qtde_eoc] NUMERIC(18,6)
);
CREATE TABLE [EstruturaOrcaGe] (
    [Empresa_eo] SMALLINT,
    [Obra_eo] VARCHAR(5),
    [NumOrca_eo] INT,
    [Item_eo] VARCHAR(50),
    [Serv_eo] VARCHAR(10),
    [Sequencia_eo] VARCHAR(20),
    [Tipo_eo] TINYINT,
    [CodItem_eo] VARCHAR(30),
    [Qtde_eo] NUMERIC(18,6),
    [Valor_eo] NUMERIC(18,6),
    [Usuario_eo] VARCHAR(8),
    [Dini_eo] DATETIME,
    [Dfim_eo] DATETIME,
    [NumGe_eo] BIGINT,
    PRIMARY KEY ([Empresa_eo], [Item_eo], [NumGe_eo], [NumOrca_eo], [Obra_eo], [Sequencia_eo], [Serv_eo])
);
CREATE TABLE [EstruturaPlan] (
    [Empresa_ep] SMALLINT,
    [Obra_ep] VARCHAR(5),
    [Item_ep] VARCHAR(50),
    [Mes_ep] DATETIME,
    [Serv_ep] VARCHAR(10),
    [Prod_ep] INT,
    [Contrato_ep] INT,
    [Sequencia_ep] VARCHAR(20),
    [Qtde_ep] NUMERIC(18,6),
    [Usuario_ep] VARCHAR(8),
    [Anexos_ep] TINYINT,
    [DataCad_ep] DATETIME,
    PRIMARY KEY ([Contrato_ep], [Empresa_ep], [Item_ep], [Mes_ep], [Obra_ep], [Prod_ep], [Sequencia_ep], [Serv_ep])
);
CREATE TABLE [Estruturas] (
    [CodEstru_Est] INT,
    [Sequencia_Est] VARCHAR(20),
    [Tipo_Est] TINYINT,
    [Descricao_Est] VARCHAR(50),
    [CodItem_Est] VARCHAR(30),
    PRIMARY KEY ([CodEstru_Est], [Sequencia_Est])
);
CREATE TABLE [EventoConsulta] (
    [NumSeq_EvtCon] INT IDENTITY(1,1),
    [CodEmpresa_EvtCon] SMALLINT,
    [TipoConsulta_EvtCon] TINYINT,
    [TipoEvento_EvtCon] VARCHAR(5),
    [DataInicio_EvtCon] DATETIME,
    [DataTermino_EvtCon] DATETIME,
    [MesAno_EvtCon] DATETIME,
    [CPF_EvtCon] VARCHAR(11),
    [Status_EvtCon] TINYINT,
    [Origem_EvtCon] TINYINT,
    [ChaveEvento_EvtCon] VARCHAR(100),
    [CodRespostaIdChave_EvtCon] INT,
    [DescRespostaIdChave_EvtCon] VARCHAR(1000),
    [ArqRespostaIdChaveXML_EvtCon] TEXT,
    [DataCad_EvtCon] DATETIME,
    [UsrCad_EvtCon] VARCHAR(8),
    [DataAlt_EvtCon] DATETIME,
    [UsrAlt_EvtCon] VARCHAR(8),
    [OpcaoData_EvtCon] TINYINT,
    PRIMARY KEY ([NumSeq_EvtCon])
);
CREATE TABLE [EventoConsultaRetorno] (
    [NumRetorno_EvtCR] INT IDENTITY(1,1),
    [NumSeqEvtCon_EvtCR] INT,
    [IDEvento_EvtCR] VARCHAR(40),
    [ReciboEntrega_EvtCR] VARCHAR(40),
    [Download_EvtCR] BIT,
    [ArquivoDownloadXML_EvtCR] TEXT,
    [CodRespostaDownload_EvtCR] INT,
    [DescRespostaDownload_EvtCR] VARCHAR(1000),
    [DataDownload_EvtCR] DATETIME,
    [UsrDownload_EvtCR] VARCHAR(8),
    PRIMARY KEY ([NumRetorno_EvtCR], [NumSeqEvtCon_EvtCR])
);
CREATE TABLE [EventoREINF] (
    [NumEvento_evtr] BIGINT IDENTITY(1,1),
    [Empresa_evtr] SMALLINT,
    [NumLote_evtr] BIGINT,
    [CodEvento_evtr] VARCHAR(5),
    [Situacao_evtr] TINYINT,
    [GrupoEvento_evtr] TINYINT,
    [TipoEnvio_evtr] TINYINT,
    [ReciboEntrega_evtr] VARCHAR(40),
    [TipoAmbiente_evtr] TINYINT,
    [ProcEmissao_evtr] TINYINT,
    [VerProcEmissao_evtr] VARCHAR(20),
    [CodResProc_evtr] INT,
    [AcaoEvento_evtr] TINYINT,
    [IdRegistro_evtr] VARCHAR(40),
    [XMLEvento_evtr] NTEXT,
    [VersaoLayout_evtr] VARCHAR(20),
    [DataRetorno_evtr] DATETIME,
    [DataEntrega_evtr] DATETIME,
    [DataInicio_evtr] DATETIME,
    [DataTermino_evtr] DATETIME,
    [DataCadastro_evtr] DATETIME,
    [UsrCad_evtr] VARCHAR(8),
    [NumEventoAlterado_evtr] BIGINT,
    [EmpresaEscr_evtr] SMALLINT,
    [IdentificadorSCP_evtr] VARCHAR(14),
    PRIMARY KEY ([NumEvento_evtr])
);
CREATE TABLE [EventoREINFApuracaoCPRBDetalhe] (
    [NumEvento_evapd] BIGINT,
    [NumApCprbD_evapd] INT,
    [ValTotalBruto_evapd] NUMERIC(18,6),
    [ValBaseCalculoCPRB_evapd] NUMERIC(18,6),
    [ValAdicoesCPRB_evapd] NUMERIC(18,6),
    [ValExclusoesCPRB_evapd] NUMERIC(18,6),
    [ValCPRB_evapd] NUMERIC(18,6),
    PRIMARY KEY ([NumApCprbD_evapd], [NumEvento_evapd])
);
CREATE TABLE [EventoREINFNotaFiscalEntrada] (
    [EmpresaNF_evtrnf] SMALLINT,
    [NumNF_evtrnf] INT,
    [NumEvento_evtrnf] BIGINT,
    [DataPagamento_evtrnf] DATETIME,
    [Num_evtrnf] INT IDENTITY(1,1),
    [ValTotalBruto_evtrnf] NUMERIC(18,6),
    [ValBaseCalculoINSS_evtrnf] NUMERIC(18,6),
    [ValINSS_evtrnf] NUMERIC(18,6),
    [ValBaseCalculoIR_evtrnf] NUMERIC(18,6),
    [ValIR_evtrnf] NUMERIC(18,6),
    [ValBaseCalculoPIS_evtrnf] NUMERIC(18,6),
    [ValPIS_evtrnf] NUMERIC(18,6),
    [ValBaseCalculoCOFINS_evtrnf] NUMERIC(18,6),
    [ValCOFINS_evtrnf] NUMERIC(18,6),
    [ValBaseCalculoCSLL_evtrnf] NUMERIC(18,6),
    [ValCSLL_evtrnf] NUMERIC(18,6),
    [ValBaseCalculoAgreg_evtrnf] NUMERIC(18,6),
    [ValAgreg_evtrnf] NUMERIC(18,6),
    PRIMARY KEY ([Num_evtrnf])
);
CREATE TABLE [EventoREINFNotaFiscalSaida] (
    [EmpresaNF_evtrnf] SMALLINT,
    [NumNF_evtrnf] INT,
    [NumEvento_evtrnf] BIGINT,
    [ValTotalBruto_evtrnf] NUMERIC(18,6),
    [ValBaseCalculoINSS_evtrnf] NUMERIC(18,6),
    [ValINSS_evtrnf] NUMERIC(18,6),
    PRIMARY KEY ([EmpresaNF_evtrnf], [NumEvento_evtrnf], [NumNF_evtrnf])
);
CREATE TABLE [EventoREINFProcessoPagamento] (
    [NumEvento_evtrp] BIGINT,
    [EmpresaPag_evtrp] SMALLINT,
    [ObraProcPag_evtrp] VARCHAR(5),
    [BancoProcPag_evtrp] SMALLINT,
    [NumProcPag_evtrp] INT,
    [NumParcPag_evtrp] SMALLINT,
    [NumChqPag_evtrp] VARCHAR(15),
    [CapPag_evtrp] VARCHAR(30),
    [ValTotalBruto_evtrp] NUMERIC(18,6),
    [ValRetencao_evtrp] NUMERIC(18,6),
    PRIMARY KEY ([BancoProcPag_evtrp], [CapPag_evtrp], [EmpresaPag_evtrp], [NumChqPag_evtrp], [NumEvento_evtrp], [NumParcPag_evtrp], [NumProcPag_evtrp], [ObraProcPag_evtrp])
);
CREATE TABLE [EventoREINFRendimentosExternos] (
    [Num_evtre] INT IDENTITY(1,1),
    [NumEvento_evtre] BIGINT,
    [NumRend_evtre] INT,
    PRIMARY KEY ([Num_evtre])
);
CREATE TABLE [EventoREINFTransfBco] (
    [Num_evtrtb] INT IDENTITY(1,1),
    [NumEvento_evtrtb] BIGINT,
    [EmpresaTb_evtrtb] SMALLINT,
    [NumDocTb_evtrtb] VARCHAR(15),
    [DataTb_evtrtb] DATETIME,
    [BcoDebTb_evtrtb] SMALLINT,
    [ContaDebTb_evtrtb] VARCHAR(20),
    PRIMARY KEY ([Num_evtrtb])
);
CREATE TABLE [EventoTotalizador] (
    [NumEvtCon_evtt] BIGINT,
    [CodEmp_evtt] INT,
    [TipoEvento_evtt] VARCHAR(5),
    [NrRecArqBase_evtt] VARCHAR(40),
    [IndApuracao_evtt] TINYINT,
    [DtFolha_evtt] DATETIME,
    [XMLEvento_evtt] TEXT,
    [DtCadastro_evtt] DATETIME,
    [UsrCadastro_evtt] VARCHAR(8),
    [Num_evtt] BIGINT,
    PRIMARY KEY ([Num_evtt])
);
CREATE TABLE [Eventos] (
    [Chave_ev] VARCHAR(800),
    [Objeto_ev] VARCHAR(15),
    [Data_ev] DATETIME,
    [Hora_ev] DATETIME,
    [Evento_ev] VARCHAR(15),
    [Usuario_ev] VARCHAR(8),
    [Origem_ev] VARCHAR(30),
    [Descricao_ev] NTEXT
);
CREATE TABLE [Evidencia] (
    [NumCapRH_Ev] INT,
    [NumTipCapaci_Ev] INT,
    [Evidencia_Ev] VARCHAR(300),
    [DataAlt_Ev] DATETIME,
    [UsrAlt_Ev] VARCHAR(8),
    PRIMARY KEY ([NumCapRH_Ev], [NumTipCapaci_Ev])
);
CREATE TABLE [ExameToxicologico] (
    [NumCapRH_Etx] INT,
    [CodigoExame_Etx] VARCHAR(17),
    [DataExame_Etx] DATETIME,
    [CodPesLaboratorio_Etx] INT,
    [CRMcMed_Etx] VARCHAR(20),
    [UFcMed_Etx] VARCHAR(5),
    [UsrCad_Etx] VARCHAR(8),
    [DataCad_Etx] DATETIME,
    [Sequencia_Etx] INT,
    [Anexos_Etx] TINYINT,
    PRIMARY KEY ([NumCapRH_Etx], [Sequencia_Etx])
);
CREATE TABLE [ExcedenteMed] (
    [Empresa_exmed] SMALLINT,
    [Contrato_exmed] INT,
    [CodMed_exmed] INT,
    [Valor_exmed] NUMERIC(18,6),
    PRIMARY KEY ([CodMed_exmed], [Contrato_exmed], [Empresa_exmed])
);
CREATE TABLE [ExcluMail] (
    [To_mail] VARCHAR(8),
    [From_mail] VARCHAR(8),
    [Dthrsend_mail] DATETIME,
    [Dthrread_mail] DATETIME,
    [Msg_mail] NTEXT,
    [Stsend_mail] TINYINT,
    [Stread_mail] TINYINT,
    [Ass_mail] VARCHAR(255),
    [Dtharquiv_mail] DATETIME,
    [Num_mail] BIGINT IDENTITY(1,1),
    PRIMARY KEY ([Num_mail])
);
CREATE TABLE [ExposicaoRiscoFunc] (
    [Num_ExpRFun] SMALLINT,
    [NumCapRH_ExpRFun] INT,
    [DataInicio_ExpRFun] DATETIME,
    [DataTermino_ExpRFun] DATETIME,
    [Anexos_ExpRFun] TINYINT,
    [DataAlt_ExpRFun] DATETIME,
    [UsrAlt_ExpRFun] VARCHAR(8),
    PRIMARY KEY ([NumCapRH_ExpRFun], [Num_ExpRFun])
);
CREATE TABLE [Extrato] (
    [Empresa_doc] SMALLINT,
    [Banco_doc] SMALLINT,
    [Conta_doc] VARCHAR(20),
    [Numero_doc] VARCHAR(26),
    [Data_doc] DATETIME,
    [Tipo_doc] TINYINT,
    [Descricao_doc] VARCHAR(50),
    [Valor_doc] NUMERIC(18,6),
    [Status_doc] TINYINT,
    [Anexos_Doc] TINYINT,
    [UsrCad_doc] VARCHAR(8),
    [DataCad_doc] DATETIME,
    PRIMARY KEY ([Banco_doc], [Conta_doc], [Data_doc], [Empresa_doc], [Numero_doc], [Tipo_doc])
);
CREATE TABLE [ExtratoAuditoriaLanc] (
    [DataAudExa_eal] DATETIME,
    [NumExa_eal] INT,
    [Num_eal] INT,
    [TipoLanc_eal] VARCHAR(1),
    [ValLanc_eal] NUMERIC(18,2),
    [CodHistBanco_eal] VARCHAR(4),
    [DescHistBanco_eal] VARCHAR(25),
    [CodCategLanc_eal] VARCHAR(30),
    [DescCategLanc_eal] VARCHAR(45),
    [DataExtrato_eal] DATETIME,
    [LinhaArq_eal] VARCHAR(400),
    [ProcessouUAU_eal] TINYINT,
    PRIMARY KEY ([DataAudExa_eal], [NumExa_eal], [Num_eal])
);
CREATE TABLE [ExtratoAuditoriaRecebidas] (
    [DataAudExa_ear] DATETIME,
    [NumExa_ear] INT,
    [Num_ear] INT,
    [Empresa_ear] SMALLINT,
    [Obra_ear] VARCHAR(5),
    [NumVend_ear] INT,
    [NumParc_ear] INT,
    [ParcType_ear] VARCHAR(5),
    [Tipo_ear] VARCHAR(3),
    [NumParcGer_ear] INT,
    [Valor_ear] NUMERIC(18,6),
    [DataVencimento_ear] DATETIME,
    [DataRecebimento_ear] DATETIME,
    PRIMARY KEY ([DataAudExa_ear], [NumExa_ear], [Num_ear])
);
CREATE TABLE [ExtratoDevolucaoMaterial] (
    [Num_edm] INT IDENTITY(1,1),
    [CodForn_edm] INT,
    [DataCad_edm] DATETIME,
    [Valor_edm] NUMERIC(18,6),
    [Tipo_edm] TINYINT,
    [NumDev_edm] INT,
    [UsrCad_edm] VARCHAR(8),
    [Anexos_edm] TINYINT,
    [EmailForn_edm] BIT,
    [Cap_edm] TEXT,
    [HistLanc_edm] VARCHAR(500),
    [HistLancPago_edm] VARCHAR(500),
    PRIMARY KEY ([Num_edm])
);
CREATE TABLE [FEstoque] (
    [Empresa_est] SMALLINT,
    [NumEst_Est] INT,
    [NumProc_Est] INT,
    [Obra_Est] VARCHAR(5),
    [NumCot_Est] INT,
    [Ins_Est] VARCHAR(10),
    [DataCad_Est] DATETIME,
    [Qtde_Est] NUMERIC(18,6),
    [ValPrecoUnit_Est] NUMERIC(18,6),
    [Status_Est] TINYINT,
    [ControlaEst_Est] TINYINT,
    [NumOC_Est] INT,
    PRIMARY KEY ([Empresa_est], [NumEst_Est])
);
CREATE TABLE [FVSUnidade] (
    [Empresa_FvsUn] SMALLINT,
    [Obra_FvsUn] VARCHAR(5),
    [CodServico_FvsUn] VARCHAR(10),
    [NumContServ_FvsUn] INT,
    [Prod_FvsUn] INT,
    [NumPer_FvsUn] INT,
    [Anexos_FvsUn] TINYINT,
    [UsrAlt_FvsUn] VARCHAR(8),
    [DataAlt_FvsUn] DATETIME,
    [Origem_FvsUn] VARCHAR(100),
    [Aprovada_FvsUn] BIT,
    [UsrAprov_FvsUn] VARCHAR(8),
    [DataAprov_FvsUn] DATETIME,
    PRIMARY KEY ([CodServico_FvsUn], [Empresa_FvsUn], [NumContServ_FvsUn], [NumPer_FvsUn], [Obra_FvsUn], [Prod_FvsUn])
);
CREATE TABLE [FVSUnidadeEstrutura] (
    [Empresa_FvsUnEst] SMALLINT,
    [Obra_FvsUnEst] VARCHAR(5),
    [CodServico_FvsUnEst] VARCHAR(10),
    [NumContServ_FvsUnEst] INT,
    [Prod_FvsUnEst] INT,
    [NumPer_FvsUnEst] INT,
    [Sequencia_FvsUnEst] VARCHAR(20),
    [Tipo_FvsUnEst] BIT,
    [CodItem_FvsUnEst] VARCHAR(30),
    [Anexos_FvsUnEst] TINYINT,
    [UsrAlt_FvsUnEst] VARCHAR(8),
    [DataAlt_FvsUnEst] DATETIME,
    [Origem_FvsUnEst] VARCHAR(100),
    [Aprovada_FvsUnEst] BIT,
    [UsrAprov_FvsUnEst] VARCHAR(8),
    [DataAprov_FvsUnEst] DATETIME,
    PRIMARY KEY ([CodServico_FvsUnEst], [Empresa_FvsUnEst], [NumContServ_FvsUnEst], [NumPer_FvsUnEst], [Obra_FvsUnEst], [Prod_FvsUnEst], [Sequencia_FvsUnEst])
);
CREATE TABLE [FaixaAprovDepartamento] (
    [CodCadDepartamentos_fApDep] VARCHAR(5),
    [NumFaixaAp_fApDep] INT,
    [NumEstAp_fApDep] INT,
    [CodCadCargos_fApDep] VARCHAR(5),
    [Sequencia_fApDep] TINYINT,
    PRIMARY KEY ([CodCadCargos_fApDep], [CodCadDepartamentos_fApDep], [NumEstAp_fApDep])
);
CREATE TABLE [FaixaAprovacao] (
    [Num_FaixaAp] INT,
    [NumEstAp_faixaAp] INT,
    [ValorInicial_faixaAp] NUMERIC(18,2),
    [ValorFinal_faixaAp] NUMERIC(18,2),
    [QtdeAprovacao_faixaAp] INT,
    PRIMARY KEY ([NumEstAp_faixaAp], [Num_FaixaAp])
);
CREATE TABLE [FaixaBoletoOffDetalhe] (
    [Num_fbod] INT,
    [Banco_fbod] SMALLINT,
    [SeuNumIni_fbod] BIGINT,
    [SeuNumFim_fbod] BIGINT,
    [NumRemessaIni_fbod] INT,
    [NumRemessaFim_fbod] INT,
    PRIMARY KEY ([Banco_fbod], [Num_fbod])
);
CREATE TABLE [FatorLocalizacaoCrd] (
    [Empresa_flc] SMALLINT,
    [Num_flc] INT,
    [Desc_flc] VARCHAR(50),
    [Fator_flc] NUMERIC(7,2),
    [UsrCad_flc] VARCHAR(8),
    [DataCad_flc] DATETIME,
    [UsrAlt_flc] VARCHAR(8),
    [DataAlt_flc] DATETIME,
    [Anexo_flc] TINYINT,
    PRIMARY KEY ([Empresa_flc], [Num_flc])
);
CREATE TABLE [FechaApur] (
    [Empresa_fa] SMALLINT,
    [Mes_fa] DATETIME,
    [TipoApur_fa] TINYINT,
    [Status_fa] SMALLINT,
    [Quem_fa] VARCHAR(8),
    [OutDebDI_fa] NUMERIC(18,6),
    [EstCreDI_fa] NUMERIC(18,6),
    [OutCreCI_fa] NUMERIC(18,6),
    [EstDebCI_fa] NUMERIC(18,6),
    [DeducAp_fa] NUMERIC(18,6),
    [SaldoTrans_fa] NUMERIC(18,6),
    [NumRec_fa] VARCHAR(10),
    [DataRec_fa] DATETIME,
    [VlOrgRec_fa] NUMERIC(18,6),
    [DataEntInf_fa] DATETIME,
    [LocalEntInf_fa] VARCHAR(100),
    [CodigoObrigacao_fa] VARCHAR(3),
    [DataVenc_fa] DATETIME,
    [NumCimp_fa] INT,
    [NumeroProcesso_fa] VARCHAR(15),
    [IndicadorOrigemProc_fa] TINYINT,
    [DescrProcesso_fa] VARCHAR(255),
    [DescrCompl_fa] VARCHAR(500),
    [OutDebDoc_fa] NUMERIC(18,6),
    [OutCreDoc_fa] NUMERIC(18,6),
    PRIMARY KEY ([Empresa_fa], [Mes_fa], [TipoApur_fa])
);
CREATE TABLE [FechaFiscal] (
    [Empresa_Fef] SMALLINT,
    [Tipo_Fef] TINYINT,
    [Data_Fef] DATETIME,
    [Status_Fef] TINYINT,
    [Anexos_Fef] TINYINT,
    [ContabilSocietario_fef] TINYINT,
    [EncerramentoAtividade_fef] BIT,
    [ApuracaoContabil_Fef] BIT,
    [DataEncerramentoAtividade_Fef] DATETIME,
    PRIMARY KEY ([ContabilSocietario_fef], [Data_Fef], [Empresa_Fef], [Tipo_Fef])
);
CREATE TABLE [FechaFiscalBancoConta] (
    [Empresa_ffbc] SMALLINT,
    [TipoFef_ffbc] TINYINT,
    [Data_ffbc] DATETIME,
    [ContabilSocietario_ffbc] TINYINT,
    [NumBanco_ffbc] SMALLINT,
    [Conta_ffbc] VARCHAR(20),
    PRIMARY KEY ([ContabilSocietario_ffbc], [Conta_ffbc], [Data_ffbc], [Empresa_ffbc], [NumBanco_ffbc], [TipoFef_ffbc])
);
CREATE TABLE [FecharEmpRhFolhaObra] (
    [Empresa_FechObraRh] SMALLINT,
    [Obra_FechObraRh] VARCHAR(MAX),
    [DataFolha_FechObraRh] DATETIME,
    [UsrCad_FechObraRh] VARCHAR(MAX),
    [DataCad_FechObraRh] DATETIME,
    PRIMARY KEY ([Empresa_FechObraRh], [Obra_FechObraRh], [DataFolha_FechObraRh])
);
CREATE TABLE [FichaFunc] (
    [NumCapRH_FFunc] INT,
    [NumTOc_FFunc] TINYINT,
    [Num_FFunc] SMALLINT,
    [DataOcorr_FFunc] DATETIME,
    [DataCad_FFunc] DATETIME,
    [UsrCad_FFunc] VARCHAR(8),
    [Anexos_FFunc] TINYINT,
    [Descricao_FFunc] VARCHAR(1000),
    [DataTermOcorr_FFunc] DATETIME,
    [Observacao_FFunc] VARCHAR(200),
    [Sefip_Ffunc] BIT,
    [CAGEDRAIS_FFunc] BIT,
    PRIMARY KEY ([NumCapRH_FFunc], [NumTOc_FFunc], [Num_FFunc])
);
CREATE TABLE [FichaMovFunc] (
    [NumCapRH_FicMov] INT,
    [NumFicha_FicMov] SMALLINT,
    [NumToc_FicMov] TINYINT,
    [NumMov_FicMov] INT,
    PRIMARY KEY ([NumCapRH_FicMov], [NumFicha_FicMov], [NumMov_FicMov], [NumToc_FicMov])
);
CREATE TABLE [FiltroContaContabil] (
    [Mascara_fcc] SMALLINT,
    [Ano_fcc] SMALLINT,
    [ContaInicial_fcc] VARCHAR(25),
    [UserFiltro_fcc] VARCHAR(8),
    [Relatorio_fcc] TINYINT,
    [ContaFinal_plc] VARCHAR(25),
    [UtilizarFiltro_fcc] BIT,
    [DescricaoFiltro_fcc] VARCHAR(50),
    PRIMARY KEY ([Ano_fcc], [ContaInicial_fcc], [Mascara_fcc], [Relatorio_fcc], [UserFiltro_fcc])
);
CREATE TABLE [Finalidade] (
    [Num_fin] SMALLINT,
    [Descr_fin] VARCHAR(50),
    [UsrCad_fin] VARCHAR(8),
    [DataCad_fin] DATETIME,
    [AtInat_fin] TINYINT
);
CREATE TABLE [FinanciamentoEtapa] (
    [NumBloco_FinEt] INT,
    [TxJuros_FinEt] NUMERIC(8,5),
    [TxJurosAno_FinEt] NUMERIC(8,5),
    [Tipo_FinEt] TINYINT,
    [ValorPrincipal_FinEt] NUMERIC(18,6),
    [PorcExec_FinEt] NUMERIC(8,5),
    [PorcFin_FinEt] NUMERIC(8,5),
    [NumCatFin_FinEt] INT,
    [NumCatTAC_FinEt] INT,
    [NumCatJuros_FinEt] INT,
    [NumCatFinPgto_FinEt] INT,
    [NumMven_FinEt] INT,
    [DataPgtoFin_FinEt] DATETIME,
    [NumParcPgtoFin_FinEt] SMALLINT,
    [PorcTAC_FinEt] NUMERIC(8,5),
    [ValorTAC_FinEt] NUMERIC(18,0),
    [UsrCad_FinEt] VARCHAR(8),
    [DataCad_FinEt] DATETIME,
    [UsrAlt_FinEt] VARCHAR(8),
    [DataAlt_FinEt] DATETIME,
    PRIMARY KEY ([NumBloco_FinEt])
);
CREATE TABLE [FixaFunc] (
    [NumCapRH_FF] INT,
    [CodProvDesc_FF] SMALLINT,
    [Qtde_FF] NUMERIC(18,6),
    [Valor_FF] NUMERIC(18,6),
    [UsrAlt_FF] VARCHAR(8),
    [DataAlt_FF] DATETIME,
    [Anexos_FF] TINYINT,
    [QtdeReal_FF] NUMERIC(18,6),
    [ParametroQtde_FF] TINYINT,
    PRIMARY KEY ([CodProvDesc_FF], [NumCapRH_FF])
);
CREATE TABLE [FluxoCxEstCap] (
    [Cap_fccap] VARCHAR(30),
    [Item_fccap] VARCHAR(40),
    [NumLayout_fccap] INT,
    [UsrCad_FcCap] VARCHAR(8),
    [DataCad_FcCap] DATETIME,
    [Ordem_FcCap] INT,
    PRIMARY KEY ([Cap_fccap], [Item_fccap], [NumLayout_fccap])
);
CREATE TABLE [FluxoCxEstCategMovFin] (
    [Num_fcc] INT IDENTITY(1,1),
    [CategMovFin_fcc] VARCHAR(5),
    [NumLayout_fcc] INT,
    [Item_fcc] VARCHAR(40),
    [UsrCad_fcc] VARCHAR(8),
    [DataCad_fcc] DATETIME,
    [Ordem_fcc] INT,
    PRIMARY KEY ([Num_fcc])
);
CREATE TABLE [FluxoCxEstViabilidade] (
    [NumLayout_FcViab] INT,
    [Item_FcViab] VARCHAR(40),
    [CodCatViab_FcViab] VARCHAR(30),
    [DataCad_FcViab] DATETIME,
    [Login_FcViab] VARCHAR(8),
    [Ordem_FcViab] INT,
    PRIMARY KEY ([CodCatViab_FcViab], [Item_FcViab], [NumLayout_FcViab])
);
CREATE TABLE [FluxoCxEstrutura] (
    [NumLayout_Fce] INT,
    [Item_Fce] VARCHAR(40),
    [Tipo_Fce] VARCHAR(1),
    [Formula_Fce] VARCHAR(500),
    [Fator_Fce] NUMERIC(8,5),
    [UsrCad] VARCHAR(8),
    [DataCad_Fce] DATETIME,
    [UsrAlt_Fce] VARCHAR(8),
    [DataAlt_Fce] DATETIME,
    [Visivel_Fce] BIT,
    [Anexos] TINYINT,
    [TipoEst_Fce] BIT,
    [Descricao_fce] VARCHAR(150),
    PRIMARY KEY ([Item_Fce], [NumLayout_Fce])
);
CREATE TABLE [FluxoCxLayout] (
    [Num_Fcl] INT,
    [Descricao_Fcl] VARCHAR(150),
    [UsrAlt_Fcl] VARCHAR(8),
    [DataAlt_Fcl] DATETIME,
    [Tipo_Fcl] TINYINT,
    PRIMARY KEY ([Num_Fcl])
);
CREATE TABLE [FormTipoPesq] (
    [NumForm_ftp] SMALLINT,
    [UsrCad_ftp] VARCHAR(8),
    [DataCad_ftp] DATETIME,
    [CodFrm_ftp] VARCHAR(150),
    PRIMARY KEY ([CodFrm_ftp], [NumForm_ftp])
);
CREATE TABLE [FormTipoPesqReg] (
    [NumForm_ftpR] SMALLINT,
    [CodFrm_ftpR] VARCHAR(150),
    [Identificador_ftpR] VARCHAR(100),
    [UsrCad_ftpR] VARCHAR(8),
    [DataCad_ftpR] DATETIME,
    PRIMARY KEY ([CodFrm_ftpR], [Identificador_ftpR], [NumForm_ftpR])
);
CREATE TABLE [FormularioEstrutCons] (
    [CodFrm_fec] VARCHAR(150),
    [NumPasta_fec] INT,
    [TipoPasta_fec] TINYINT,
    [NumEtc_fec] INT,
    [IntExtEstrut_fec] TINYINT,
    [IntExtPasta_fec] TINYINT,
    [UsrCad_fec] VARCHAR(8),
    [DataCad_fec] DATETIME,
    PRIMARY KEY ([CodFrm_fec], [IntExtEstrut_fec], [IntExtPasta_fec], [NumEtc_fec], [NumPasta_fec], [TipoPasta_fec])
);
CREATE TABLE [FormulariosUau] (
    [Cod_frm] VARCHAR(150),
    [Descr_frm] VARCHAR(100),
    [DataCad_frm] DATETIME,
    [UsrCad_frm] VARCHAR(8),
    [AtInat_frm] TINYINT,
    PRIMARY KEY ([Cod_frm])
);
CREATE TABLE [FornecContrato] (
    [Empresa_FornCont] SMALLINT,
    [CodCont_FornCont] INT,
    [CodPes_FornCont] INT,
    PRIMARY KEY ([CodCont_FornCont], [CodPes_FornCont], [Empresa_FornCont])
);
CREATE TABLE [FornecContratoHist] (
    [CodPes_FornContHist] INT,
    [Empresa_FornContHist] SMALLINT,
    [CodCont_FornContHist] INT,
    [NumHistCont_FornContHist] INT,
    PRIMARY KEY ([CodCont_FornContHist], [CodPes_FornContHist], [Empresa_FornContHist], [NumHistCont_FornContHist])
);
CREATE TABLE [Funcao] (
    [Num_Func] INT,
    [Descricao_Func] VARCHAR(100),
    [CodCbo_Func] VARCHAR(10),
    [CodIRRF_Func] VARCHAR(4),
    [Gerencia_Func] TINYINT,
    [PorcSat_Func] NUMERIC(18,6),
    [Anexos_Func] TINYINT,
    [SalBase_Func] NUMERIC(18,6),
    [UsrCad_Func] VARCHAR(8),
    [DataCad_Func] DATETIME,
    [UsrAlt_Func] VARCHAR(8),
    [DataAlt_Func] DATETIME,
    [AtInat_Func] TINYINT,
    PRIMARY KEY ([Num_Func])
);
CREATE TABLE [FuncaoEmpresa] (
    [NumFunc_FunEmp] INT,
    [CodEmp_FunEmp] SMALLINT,
    [DataInicio_FunEmp] DATETIME,
    [DataTermino_FunEmp] DATETIME,
    [AtInat_FunEmp] TINYINT,
    [DataAlt_FunEmp] DATETIME,
    [UsrAlt_FunEmp] VARCHAR(8),
    [Anexos_FunEmp] TINYINT,
    [Descricao_FunEmp] VARCHAR(100),
    [CodCbo_FunEmp] VARCHAR(10),
    PRIMARY KEY ([CodEmp_FunEmp], [NumFunc_FunEmp])
);
CREATE TABLE [GestaoFinImobParcelaCriada] (
    [ID_gfpc] BIGINT IDENTITY(1,1),
    [Empresa_gfpc] SMALLINT,
    [Obra_gfpc] VARCHAR(5),
    [NumVen_gfpc] INT,
    [TipoPar_gfpc] VARCHAR(3),
    [NumParc_gfpc] INT,
    [NumParcGer_gfpc] INT,
    [DataCad_gfpc] DATETIME,
    [UsrCad_gfpc] VARCHAR(8),
    [ValorTotal_gfpc] NUMERIC(18,6),
    [ValorPrincipal_gfpc] NUMERIC(18,6),
    [ValorJuros_gfpc] NUMERIC(18,6),
    [ValorCorrecao_gfpc] NUMERIC(18,6),
    [Vencimento_gfpc] DATETIME,
    [DataCalculo_gfpc] DATETIME,
    [MesReferencia_gfpc] DATETIME,
    [Status_gfpc] TINYINT,
    [FinanciamentoQuitado_gfpc] TINYINT,
    [TipoInativacao_gfpc] TINYINT,
    [UsrInativacao_gfpc] VARCHAR(8),
    [DataInativacao_gfpc] DATETIME,
    PRIMARY KEY ([ID_gfpc])
);
CREATE TABLE [GestaoFinImobParcelaCriadaEmAberto] (
    [ID_gfea] BIGINT IDENTITY(1,1),
    [IDParcelaCriada_gfea] BIGINT,
    [Empresa_gfea] SMALLINT,
    [Obra_gfea] VARCHAR(5),
    [NumVen_gfea] INT,
    [TipoPar_gfea] VARCHAR(3),
    [NumParc_gfea] INT,
    [NumParcGer_gfea] INT,
    [ValorReajustado_gfea] NUMERIC(18,6),
    [ValorPrincipal_gfea] NUMERIC(18,6),
    [ValorJuros_gfea] NUMERIC(18,6),
    [ValorCorrecao_gfea] NUMERIC(18,6),
    [DataCalculo_gfea] DATETIME,
    [Vencimento_gfea] DATETIME,
    PRIMARY KEY ([ID_gfea])
);
CREATE TABLE [GestaoFinImobParcelaCriadaPlanIdx] (
    [IDParcelaEmAberto_gfidx] BIGINT,
    [CodIdx_gfidx] VARCHAR(5),
    [DataIdx_gfidx] DATETIME,
    PRIMARY KEY ([IDParcelaEmAberto_gfidx])
);
CREATE TABLE [GestaoFinImobParcelaRecebida] (
    [ID_gfrec] BIGINT IDENTITY(1,1),
    [IDParcelaCriada_gfrec] BIGINT,
    [Empresa_gfrec] SMALLINT,
    [Obra_gfrec] VARCHAR(5),
    [NumVen_gfrec] INT,
    [TipoPar_gfrec] VARCHAR(3),
    [NumParc_gfrec] INT,
    [NumParcGer_gfrec] INT,
    [ValorReajustado_gfrec] NUMERIC(18,6),
    [ValorPrincipal_gfrec] NUMERIC(18,6),
    [ValorJuros_gfrec] NUMERIC(18,6),
    [ValorCorrecao_gfrec] NUMERIC(18,6),
    [DataRec_gfrec] DATETIME,
    [Vencimento_gfrec] DATETIME,
    PRIMARY KEY ([ID_gfrec])
);
CREATE TABLE [GraficoConfig] (
    [NumEtc_gfc] INT,
    [NumCons_gfc] INT,
    [NumEcg_gfc] INT,
    [EixoX_gfc] VARCHAR(130),
    [EixoY_gfc] VARCHAR(130),
    [EixoValor_gfc] VARCHAR(130),
    [IntExtCons_gfc] TINYINT,
    [IntExtEstrut_gfc] TINYINT,
    [Titulo_gfc] VARCHAR(250),
    PRIMARY KEY ([IntExtCons_gfc], [IntExtEstrut_gfc], [NumCons_gfc], [NumEcg_gfc], [NumEtc_gfc])
);
CREATE TABLE [GrauInstrucao] (
    [Codigo_grau] VARCHAR(2),
    [Descricao_grau] VARCHAR(50),
    [UsrAlt_grau] VARCHAR(8),
    [DataAlt_grau] DATETIME,
    PRIMARY KEY ([Codigo_grau])
);
CREATE TABLE [GrauParentesco] (
    [Num_Gpar] TINYINT,
    [Descricao_Gpar] VARCHAR(50),
    [UsrAlt_Gpar] VARCHAR(8),
    [DataAlt_Gpar] DATETIME,
    PRIMARY KEY ([Num_Gpar])
);
CREATE TABLE [GrpProg] (
    [Grp_gp] VARCHAR(5),
    [Prog_gp] VARCHAR(30),
    [Atrib_gp] TINYINT,
    [UsrCad_gp] VARCHAR(8),
    [DataCad_gp] DATETIME,
    PRIMARY KEY ([Grp_gp], [Prog_gp])
);
CREATE TABLE [GrpUsrCampoPermPrdSrv] (
    [CodGrupo_gucp] VARCHAR(5),
    [Campo_gucp] VARCHAR(100),
    [Tabela_gucp] VARCHAR(100),
    [Empresa_gucp] SMALLINT,
    [Prod_gucp] INT,
    [UsrCad_gucp] VARCHAR(8),
    [DataCad_gucp] DATETIME,
    PRIMARY KEY ([Campo_gucp], [CodGrupo_gucp], [Empresa_gucp], [Prod_gucp], [Tabela_gucp])
);
CREATE TABLE [GrupoExposicao] (
    [Num_gExp] INT IDENTITY(1,1),
    [Descricao_gExp] VARCHAR(150),
    [ObsCompl_gExp] VARCHAR(999),
    [AtivoInativo_gExp] TINYINT,
    [Anexo_gExp] TINYINT,
    [UsrAlt_gExp] VARCHAR(8),
    [DataAlt_gExp] DATETIME,
    PRIMARY KEY ([Num_gExp])
);
CREATE TABLE [GrupoExposicaoAgentesNoc] (
    [NumGExp_gExpAg] INT,
    [CodAgenteNoc_gExpAg] VARCHAR(20),
    [TipoAgenteNoc_gExpAg] SMALLINT,
    [DescrAgenteNoc_gExpAg] VARCHAR(100),
    [TipoAvaliacao_gExpAg] TINYINT,
    [IntConcDose_gExpAg] NUMERIC(10,4),
    [LimiteTolerancia_gExpAg] NUMERIC(10,4),
    [UnidadeMedida_gExpAg] TINYINT,
    [TecnicaMedicao_gExpAg] VARCHAR(40),
    [UtilizaEPC_gExpAg] TINYINT,
    [EficaciaEPC_gExpAg] BIT,
    [UtilizaEPI_gExpAg] TINYINT,
    [EficaciaEPI_gExpAg] BIT,
    [MedProtecao_gExpAg] BIT,
    [CondFuncionamento_gExpAg] BIT,
    [UsoIninterrupto_gExpAg] BIT,
    [PrazoValidade_gExpAg] BIT,
    [PeriodicidadeTroca_gExpAg] BIT,
    [Higienizacao_gExpAg] BIT,
    [UsrAlt_gExpAg] VARCHAR(8),
    [DataAlt_gExpAg] DATETIME,
    PRIMARY KEY ([CodAgenteNoc_gExpAg], [NumGExp_gExpAg], [TipoAgenteNoc_gExpAg])
);
CREATE TABLE [GrupoExposicaoEPI] (
    [NumGExp_gExpEpi] INT,
    [CodAgenteNoc_gExpEpi] VARCHAR(20),
    [TipoAgenteNoc_gExpEpi] SMALLINT,
    [NumEpi_gExpEpi] INT,
    [UsrAlt_gExpEpi] VARCHAR(8),
    [DataAlt_gExpEpi] DATETIME,
    PRIMARY KEY ([CodAgenteNoc_gExpEpi], [NumEpi_gExpEpi], [NumGExp_gExpEpi], [TipoAgenteNoc_gExpEpi])
);
CREATE TABLE [GrupoPatrimonio] (
    [Codigo_GrPat] INT,
    [Descricao_GrPat] VARCHAR(80),
    [DataAlt_GrPat] DATETIME,
    [UsrAlt_GrPat] VARCHAR(8),
    PRIMARY KEY ([Codigo_GrPat])
);
CREATE TABLE [GrupoRelacionamento] (
    [Num_grlc] INT,
    [Descr_grlc] VARCHAR(50),
    [UsrCad_grlc] VARCHAR(8),
    [DataCad_grlc] DATETIME,
    [AtInat_grlc] TINYINT,
    PRIMARY KEY ([Num_grlc])
);
CREATE TABLE [GruposDeEmpresa] (
    [Codigo_cger] VARCHAR(30),
    [Desc_cger] VARCHAR(50),
    [Anexos_cger] TINYINT,
    [AtInat_cger] TINYINT,
    [UsrCad_cger] VARCHAR(8),
    [DataCad_cger] DATETIME,
    [UsrAlt_cger] VARCHAR(8),
    [DataAlt_cger] DATETIME,
    PRIMARY KEY ([Codigo_cger])
);
CREATE TABLE [GruposDeObra] (
    [Codigo_cger] VARCHAR(30),
    [Desc_cger] VARCHAR(50),
    [Anexos_Cger] TINYINT,
    [AtInat_cger] TINYINT,
    [UsrCad_cger] VARCHAR(8),
    [DataCad_cger] DATETIME,
    [UsrAlt_cger] VARCHAR(8),
    [DataAlt_cger] DATETIME,
    PRIMARY KEY ([Codigo_cger])
);
CREATE TABLE [GruposDeUsuario] (
    [Cod_cad] VARCHAR(5),
    [Descr_cad] VARCHAR(50),
    [Anexos_cad] TINYINT,
    [UsrAlt_Cad] VARCHAR(8),
    [DataAlt_Cad] DATETIME,
    PRIMARY KEY ([Cod_cad])
);
CREATE TABLE [Hierarquia] (
    [Cod_hrq] INT,
    [Descr_hrq] VARCHAR(50),
    [DataCad_hrq] DATETIME,
    [UsrCad_hrq] VARCHAR(8),
    [Anexos_hrq] TINYINT,
    [ComCaptador_hrq] TINYINT,
    [MultiNiveis_hrq] TINYINT,
    [AtInat_hrq] TINYINT,
    PRIMARY KEY ([Cod_hrq])
);
CREATE TABLE [HierarquiaEstrutura] (
    [CodCargo_hqe] VARCHAR(5),
    [CodHrq_hqe] INT,
    [NumNivel_hqe] INT,
    [PodeAlterar_hqe] TINYINT,
    PRIMARY KEY ([CodCargo_hqe], [CodHrq_hqe])
);
CREATE TABLE [HierarquiaIntegrante] (
    [CodHrq_hqi] INT,
    [CodCargo_hqi] VARCHAR(5),
    [CodPes_hqi] INT,
    [CodHrqSuper_hqi] INT,
    [CodCargoSuper_hqi] VARCHAR(5),
    [CodPesSuper_hqi] INT,
    PRIMARY KEY ([CodCargo_hqi], [CodHrq_hqi], [CodPes_hqi])
);
CREATE TABLE [HistAlcada] (
    [Empresa_halc] SMALLINT,
    [Login_halc] VARCHAR(8),
    [Tipo_halc] TINYINT,
    [Num_halc] INT,
    [Valor_halc] NUMERIC(18,6),
    [UsrAlt_halc] VARCHAR(8),
    [DtAlt_halc] DATETIME,
    [TipoValor_halc] BIT,
    [Obra_halc] VARCHAR(5),
    [NumAlc_halc] INT IDENTITY(1,1),
    PRIMARY KEY ([NumAlc_halc], [Num_halc])
);
CREATE TABLE [HistCargos] (
    [NumCapRH_HCar] INT,
    [CodCargo_HCar] VARCHAR(5),
    [DataInicio_HCar] DATETIME,
    [DataFim_HCar] DATETIME,
    [UsrCad_HCar] VARCHAR(8),
    [DataCad_HCar] DATETIME,
    PRIMARY KEY ([CodCargo_HCar], [DataInicio_HCar], [NumCapRH_HCar])
);
CREATE TABLE [HistFechaFiscal] (
    [Empresa_hff] SMALLINT,
    [Tipo_hff] TINYINT,
    [Data_hff] DATETIME,
    [NumHist_hff] INT,
    [Status_hff] TINYINT,
    [DataAlt_hff] DATETIME,
    [UsrAlt_hff] VARCHAR(8),
    [ContabilSocietario_hff] TINYINT,
    [EncerramentoAtividade_hff] BIT,
    [ApuracaoContabil_hff] BIT,
    [DataEncerramentoAtividade_hff] DATETIME,
    PRIMARY KEY ([ContabilSocietario_hff], [Data_hff], [Empresa_hff], [NumHist_hff], [Tipo_hff])
);
CREATE TABLE [HistFechaFiscalBancoConta] (
    [NumHist_hffbc] INT IDENTITY(1,1),
    [Empresa_hffbc] SMALLINT,
    [NumBanco_hffbc] SMALLINT,
    [TipoFef_hffbc] TINYINT,
    [Data_hffbc] DATETIME,
    [ContabilSocietario_hffbc] TINYINT,
    [UsrCad_hffbc] VARCHAR(8),
    [DataAlt_hffbc] DATETIME,
    [Status_hffbc] TINYINT,
    [Conta_hffbc] VARCHAR(20),
    PRIMARY KEY ([NumHist_hffbc])
);
CREATE TABLE [HistIntegracaoHCM] (
    [Num_hih] INT IDENTITY(1,1),
    [Tipo_hih] TINYINT,
    [Empresa_hih] SMALLINT,
    [Status_hih] TINYINT,
    [Resultado_hih] TEXT,
    [DataInicio_hih] DATETIME,
    [DataFim_hih] DATETIME,
    [UsrCad_hih] VARCHAR(8),
    PRIMARY KEY ([Num_hih])
);
CREATE TABLE [HistJustExtrapolamentoLFF] (
    [Num_histEx] INT IDENTITY(1,1),
    [NumIcfo_histEx] INT,
    [NumJusAp_histEx] INT,
    [QtdeValorOrcado_histEx] NUMERIC(18,6),
    [QtdeValorVinculado_histEx] NUMERIC(18,6),
    [QtdeValorExtrapolado_histEx] NUMERIC(18,6),
    [Saldo_histEx] NUMERIC(18,6),
    [PorcConsumida_histEx] NUMERIC(18,6),
    [TipoControle_histEx] TINYINT,
    [Origem_histEx] TINYINT,
    PRIMARY KEY ([Num_histEx])
);
CREATE TABLE [HistLicencaFunc] (
    [NumCapRH_HLF] INT,
    [NumLF_HLF] SMALLINT,
    [Tipo_HLF] TINYINT,
    [DataCad_HLF] DATETIME,
    [DataIni_HLF] DATETIME,
    [DataRet_HLF] DATETIME,
    [Observacao_HLF] VARCHAR(500),
    [UsrCad_HLF] VARCHAR(8),
    [TipoAcidente_HLF] TINYINT,
    [QtdeDiasAfast_HLF] INT,
    [CodCID_HLF] VARCHAR(5),
    [TipoCesSind_HLF] TINYINT,
    [CnpjCesSind_HLF] VARCHAR(14),
    [InfOnusRemun_HLF] TINYINT,
    [IndEfRetroativo_HLF] BIT,
    [InicioEstab_HLF] DATETIME,
    [TerminoEstab_HLF] DATETIME,
    [DataAltMot_HLF] DATETIME,
    [NumMotL_HLF] INT,
    PRIMARY KEY ([DataCad_HLF], [NumCapRH_HLF], [NumLF_HLF], [NumMotL_HLF], [Tipo_HLF])
);
CREATE TABLE [HistPat] (
    [DataAquis_HistPat] DATETIME,
    [UsrCad_HistPat] VARCHAR(8),
    [DataCad_HistPat] DATETIME,
    [Anexos_HistPat] TINYINT,
    [NumPat_HistPat] INT,
    [Empresa_HistPat] SMALLINT,
    [NumProc_HistPat] INT,
    [Obra_HistPat] VARCHAR(5),
    [CodIns_HistPat] VARCHAR(10),
    [Num_HistPat] INT,
    PRIMARY KEY ([NumPat_HistPat], [Num_HistPat])
);
CREATE TABLE [HistProcContabilProuau] (
    [Num_hpcp] INT IDENTITY(1,1),
    [DataInicio_hpcp] DATETIME,
    [DataFim_hpcp] DATETIME,
    [UsrCad_hpcp] VARCHAR(8),
    PRIMARY KEY ([Num_hpcp])
);
CREATE TABLE [HistProcContabilProuauEmpresa] (
    [Num_hpcpe] INT,
    [Empresa_hpcpe] SMALLINT,
    [Status_hpcpe] TINYINT,
    [DataInicio_hpcpe] DATETIME,
    [DataFim_hpcpe] DATETIME,
    [Execucoes_hpcpe] TINYINT,
    [MesInicial_hpcpe] SMALLINT,
    [MesFinal_hpcpe] SMALLINT,
    PRIMARY KEY ([Empresa_hpcpe], [Num_hpcpe])
);
CREATE TABLE [HistSincronizacaoOrcaPlan] (
    [Num_hsop] INT IDENTITY(1,1),
    [Empresa_hsop] SMALLINT,
    [Obra_hsop] VARCHAR(5),
    [NumOrca_hsop] INT,
    [UsrAlt_hsop] VARCHAR(8),
    [DataAlt_hsop] DATETIME,
    PRIMARY KEY ([Num_hsop])
);
CREATE TABLE [HistStatusPerson] (
    [NumProd_hst] INT,
    [Empresa_hst] SMALLINT,
    [NumPer_hst] INT,
    [Num_hst] INT,
    [Login_hst] VARCHAR(8),
    [DtAlt_hst] DATETIME,
    [UltStatus_hst] TINYINT,
    [Obs_hst] VARCHAR(50),
    [NumCategStatus_hst] INT,
    PRIMARY KEY ([Empresa_hst], [NumPer_hst], [NumProd_hst], [Num_hst])
);
CREATE TABLE [HistoricoAlteracaoSI] (
    [Empresa_hsi] SMALLINT,
    [Obra_hsi] VARCHAR(5),
    [Prod_hsi] INT,
    [Contrato_hsi] INT,
    [Item_hsi] VARCHAR(50),
    [Comp_hsi] VARCHAR(10),
    [Ins_hsi] VARCHAR(10),
    [Mes_hsi] DATETIME,
    [Num_hsi] INT,
    [DataAlt_hsi] DATETIME,
    [ValorSiAnt_hsi] NUMERIC(18,6),
    [ValorSiAtual_hsi] NUMERIC(18,6),
    [UsrAlt_hsi] VARCHAR(8),
    [Origem_hsi] TINYINT,
    [QtdeServAnt_hsi] NUMERIC(18,6),
    [CoefAnt_hsi] NUMERIC(18,6),
    [PrecoAnt_hsi] NUMERIC(18,6),
    [ProdEqAnt_hsi] INT,
    [NumIsap_hsi] INT,
    PRIMARY KEY ([Comp_hsi], [Contrato_hsi], [Empresa_hsi], [Ins_hsi], [Item_hsi], [Mes_hsi], [Num_hsi], [Obra_hsi], [Prod_hsi])
);
CREATE TABLE [HistoricoArquivoVinculado] (
    [Num_harq] INT IDENTITY(1,1),
    [Identificador_harq] VARCHAR(100),
    [Empresa_harq] SMALLINT,
    [Acao_harq] TINYINT,
    [Caminho_harq] VARCHAR(500),
    [UsrCad_harq] VARCHAR(8),
    [DataCad_harq] DATETIME,
    [Origem_harq] TINYINT,
    PRIMARY KEY ([Num_harq])
);
CREATE TABLE [HistoricoAtualizacoes] (
    [Num_hista] INT IDENTITY(1,1),
    [Objeto_hista] VARCHAR(50),
    [TipoAcao_hista] TINYINT,
    [Versao_hista] VARCHAR(20),
    [Computador_hista] VARCHAR(100),
    [UsuarioAD_hista] VARCHAR(100),
    [UsuarioUAU_hista] VARCHAR(8),
    [DataAtualizacao_hista] DATETIME,
    [NumHvbd_hista] INT,
    PRIMARY KEY ([Num_hista])
);
CREATE TABLE [HistoricoCargoEmpresa] (
    [Num_HCarEmp] BIGINT IDENTITY(1,1),
    [CodCargo_HCarEmp] VARCHAR(5),
    [CodEmp_HCarEmp] SMALLINT,
    [Descr_HCarEmp] VARCHAR(255),
    [DataInicio_HCarEmp] DATETIME,
    [DataTermino_HCarEmp] DATETIME,
    [CodCbo_HCarEmp] VARCHAR(10),
    [AtInat_HCarEmp] TINYINT,
    [Anexos_HCarEmp] TINYINT,
    [UsrAlt_HCarEmp] VARCHAR(8),
    [DataAlt_HCarEmp] DATETIME,
    [CodEvento_HCarEmp] BIGINT,
    [Acao_HCarEmp] TINYINT,
    PRIMARY KEY ([Num_HCarEmp])
);
CREATE TABLE [HistoricoDVQ] (
    [Num_hdvq] BIGINT IDENTITY(1,1),
    [Empresa_hdvq] SMALLINT,
    [Obra_hdvq] VARCHAR(5),
    [Processo_hdvq] INT,
    [Parcela_hdvq] SMALLINT,
    [ValorConf_hdvq] VARCHAR(5),
    [AcaoConf_hdvq] BIT,
    [DataAlter_hdvq] DATETIME,
    [UserAlter_hdvq] VARCHAR(8),
    PRIMARY KEY ([Num_hdvq])
);
CREATE TABLE [HistoricoDtEntrega] (
    [Empresa_HDt] SMALLINT,
    [Obra_HDt] VARCHAR(5),
    [NumOC_HDt] INT,
    [NumProc_HDt] INT,
    [DataEntrega_HDt] DATETIME,
    [Anexos_HDt] TINYINT,
    [UsrAlt_HDt] VARCHAR(8),
    [DataAlt_HDt] DATETIME,
    [DataRealEnt_HDt] DATETIME,
    [UsrRealEnt_HDT] VARCHAR(8),
    [Num_HDt] INT,
    [DataConf_HDT] DATETIME,
    PRIMARY KEY ([Empresa_HDt], [NumOC_HDt], [NumProc_HDt], [Num_HDt], [Obra_HDt])
);
CREATE TABLE [HistoricoEmpresaEstabelecimento] (
    [Num_HistEmpEst] BIGINT IDENTITY(1,1),
    [CodEmp_HistEmpEst] SMALLINT,
    [CodObr_HistEmpEst] VARCHAR(5),
    [DataInicio_HistEmpEst] DATETIME,
    [DataTermino_HistEmpEst] DATETIME,
    [Acao_HistEmpEst] TINYINT,
    [Historico_HistEmpEst] TEXT,
    [CodEvento_HistEmpEst] BIGINT,
    [TipoEvento_HistEmpEst] VARCHAR(6),
    [Origem_HistEmpEst] TINYINT,
    [DataAlt_HistEmpEst] DATETIME,
    [UsrAlt_HistEmpEst] VARCHAR(8),
    [IdRegistro_HistEmpEst] VARCHAR(40),
    PRIMARY KEY ([Num_HistEmpEst])
);
CREATE TABLE [HistoricoEntrega] (
    [Empresa_Hen] SMALLINT,
    [NumIns_Hen] VARCHAR(10),
    [Entrega_Hen] INT,
    [NumOC_Hen] INT,
    [Obra_Hen] VARCHAR(5),
    [DtAtividade_Hen] DATETIME,
    [Qtde_Hen] NUMERIC(18,6),
    [NumProc_Hen] INT,
    [Usuario_Hen] VARCHAR(8),
    [QtdeCancelada_Hen] NUMERIC(18,6),
    [Preco_Hen] NUMERIC(18,6),
    PRIMARY KEY ([Empresa_Hen], [Entrega_Hen], [NumIns_Hen], [NumOC_Hen], [Obra_Hen])
);
CREATE TABLE [HistoricoFuncaoEmpresa] (
    [Num_HFunEmp] BIGINT IDENTITY(1,1),
    [NumFunc_HFunEmp] INT,
    [CodEmp_HFunEmp] SMALLINT,
    [Descricao_HFunEmp] VARCHAR(100),
    [CodCbo_HFunEmp] VARCHAR(10),
    [DataInicio_HFunEmp] DATETIME,
    [DataTermino_HFunEmp] DATETIME,
    [AtInat_HFunEmp] TINYINT,
    [UsrAlt_HFunEmp] VARCHAR(8),
    [DataAlt_HFunEmp] DATETIME,
    [Acao_HFunEmp] TINYINT,
    [Anexos_HFunEmp] TINYINT,
    [CodEvento_HFunEmp] BIGINT,
    PRIMARY KEY ([Num_HFunEmp])
);
CREATE TABLE [HistoricoItensSolicitacao] (
    [Num_his] INT IDENTITY(1,1),
    [NumIsap_his] INT,
    [DataAlt_his] DATETIME,
    [CoefAprovadoAnt_his] NUMERIC(18,6),
    [PrecoAprovadoAnt_his] NUMERIC(18,6),
    [CoefAprovadoPos_his] NUMERIC(18,6),
    [PrecoAprovadoPos_his] NUMERIC(18,6),
    [UsrAlt_his] VARCHAR(8),
    PRIMARY KEY ([Num_his])
);
CREATE TABLE [HistoricoJornTrabEmp] (
    [Num_HJornTrabEmp] BIGINT IDENTITY(1,1),
    [NumJorn_HJornTrabEmp] INT,
    [CodEmp_HJornTrabEmp] SMALLINT,
    [Desc_HJornTrabEmp] VARCHAR(100),
    [TipoJornada_HJornTrabEmp] TINYINT,
    [DescTipoJornada_HJornTrabEmp] VARCHAR(100),
    [EntraJornada_HJornTrabEmp] INT,
    [SaidaJornada_HJornTrabEmp] INT,
    [DurJornadaHor_HJornTrabEmp] INT,
    [VariacaoEntrada_HJornTrabEmp] INT,
    [VariacaoSaida_HJornTrabEmp] INT,
    [DurJornadaMin_HJornTrabEmp] INT,
    [TipoIntervalo_HJornTrabEmp] TINYINT,
    [InicioIntervalo_HJornTrabEmp] INT,
    [TerminoIntervalo_HJornTrabEmp] INT,
    [DurIntervaloHor_HJornTrabEmp] INT,
    [DurIntervaloMin_HJornTrabEmp] INT,
    [DataAlt_HJornTrabEmp] DATETIME,
    [UsrAlt_HJornTrabEmp] VARCHAR(8),
    [PerHorFlexivel_HJornTrabEmp] TINYINT,
    [DataInicio_HJornTrabEmp] DATETIME,
    [DataTermino_HJornTrabEmp] DATETIME,
    [CodEvento_HJornTrabEmp] BIGINT,
    [Acao_HJornTrabEmp] TINYINT,
    PRIMARY KEY ([Num_HJornTrabEmp])
);
CREATE TABLE [HistoricoPadrao] (
    [Codigo_cger] VARCHAR(30),
    [Desc_cger] VARCHAR(300),
    [Anexos_Cger] TINYINT,
    [UsrCad_cger] VARCHAR(8),
    [DataCad_cger] DATETIME,
    [Tipo_cger] TINYINT,
    PRIMARY KEY ([Codigo_cger])
);
CREATE TABLE [HistoricoPadrao_PersoCap] (
    [CodigoCger_CgerPer] VARCHAR(30),
    [EmpresaPer_CgerPer] SMALLINT,
    [CapPer_CgerPer] VARCHAR(30),
    [ProvRealPer_CgerPer] VARCHAR(1),
    [EtapaPer_CgerPer] VARCHAR(1),
    [CredDebPer_CgerPer] VARCHAR(1),
    [CodIdPer_CgerPer] BIGINT,
    [AnoPer_CgerPer] SMALLINT,
    [TipoCger_CgerPer] TINYINT,
    PRIMARY KEY ([AnoPer_CgerPer], [CapPer_CgerPer], [CodIdPer_CgerPer], [CodigoCger_CgerPer], [CredDebPer_CgerPer], [EmpresaPer_CgerPer], [EtapaPer_CgerPer], [ProvRealPer_CgerPer], [TipoCger_CgerPer])
);
CREATE TABLE [HistoricoProcSuspensao] (
    [NumProce_HProcSusp] INT,
    [NumSusp_HProcSusp] INT,
    [IndSuspensao_HProcSusp] VARCHAR(2),
    [DataDecisao_HProcSusp] DATETIME,
    [IndDeposito_HProcSusp] BIT,
    [DataAlt_HProcSusp] DATETIME,
    [UsrAlt_HProcSusp] VARCHAR(8),
    [Anexos_HProcSusp] TINYINT,
    [DataInicio_HProcSusp] DATETIME,
    [DataTermino_HProcSusp] DATETIME,
    [CodEvento_HProcSusp] BIGINT,
    PRIMARY KEY ([NumProce_HProcSusp], [NumSusp_HProcSusp])
);
CREATE TABLE [HistoricoProceSocial] (
    [Num_HProce] INT IDENTITY(1,1),
    [Numero_HProce] INT,
    [TipoProc_HProce] VARCHAR(1),
    [NumProc_HProce] VARCHAR(20),
    [CodEmp_HProce] SMALLINT,
    [Descricao_HProce] VARCHAR(50),
    [Obs_HProce] VARCHAR(250),
    [DataIniValidade_HProce] DATETIME,
    [DataFimValidade_HProce] DATETIME,
    [IdVara_HProce] VARCHAR(2),
    [IndAutoria_HProce] TINYINT,
    [AtInat_HProce] BIT,
    [Anexos_HProce] TINYINT,
    [IndMateriaProc_HProce] TINYINT,
    [NacaoVara_HProce] VARCHAR(5),
    [UfVara_HProce] VARCHAR(5),
    [NumCidVara_HProce] INT,
    [DataAlt_HProce] DATETIME,
    [UsrAlt_HProce] VARCHAR(8),
    [CodEvento_HProce] BIGINT,
    [DataInicio_HProce] DATETIME,
    [DataTermino_HProce] DATETIME,
    PRIMARY KEY ([Num_HProce])
);
CREATE TABLE [HistoricoProcesso] (
    [Empresa_Hpro] SMALLINT,
    [Obra_Hpro] VARCHAR(5),
    [Codigo_Hpro] INT,
    [NumOc_Hpro] INT,
    [NumProc_Hpro] INT,
    [NumParc_Hpro] SMALLINT,
    [Preco_Hpro] NUMERIC(18,6),
    [DtAtividade_Hpro] DATETIME,
    [Usuario_Hpro] VARCHAR(8),
    PRIMARY KEY ([Codigo_Hpro], [Empresa_Hpro], [Obra_Hpro])
);
CREATE TABLE [HistoricoRotinasMntBD] (
    [NumHvbd_hrmb] INT,
    [NomeManutencao_hrmb] VARCHAR(150),
    [StatusExecucao_hrmb] TINYINT,
    [QuebraCompatibilidade_hrmb] TINYINT,
    PRIMARY KEY ([NomeManutencao_hrmb], [NumHvbd_hrmb])
);
CREATE TABLE [HistoricoVersoesBD] (
    [Num_hvbd] INT IDENTITY(1,1),
    [DataAtualizacao_hvbd] DATETIME,
    [Modulo_hvbd] VARCHAR(MAX),
    [VersaoMod_hvbd] VARCHAR(MAX),
    [Computador_hvbd] VARCHAR(MAX),
    [VersaoBD_hvbd] VARCHAR(MAX),
    [UsuarioUAU_hvbd] VARCHAR(MAX),
    [UsuarioAD_hvbd] VARCHAR(MAX),
    [VersaoUAU_hvbd] VARCHAR(MAX),
    [FlagCompativel_hvdb] TINYINT,
    [StatusExecucao_hvdb] TINYINT,
    PRIMARY KEY ([Num_hvbd])
);
CREATE TABLE [HorarioSemanaFixa] (
    [Num_HorSF] INT IDENTITY(1,1),
    [NumHorTr_HorSF] INT,
    [Dia_HorSF] TINYINT,
    [TipoDia_HorSF] INT,
    [NumJorTr_HorSF] INT,
    [UsrAlt_HorSF] VARCHAR(8),
    [DataAlt_HorSF] DATETIME,
    PRIMARY KEY ([Dia_HorSF], [NumHorTr_HorSF])
);
CREATE TABLE [HorarioTrabalho] (
    [Num_HorTr] INT IDENTITY(1,1),
    [Desc_HorTr] VARCHAR(20),
    [TipoJorna_HorTr] TINYINT,
    [HorNoturDiaria_HorTr] INT,
    [RegimeRevezamento_HorTr] VARCHAR(50),
    [DescReduzida_HorTr] VARCHAR(80),
    [Observacao_HorTr] VARCHAR(255),
    [UsrAlt_HorTr] VARCHAR(8),
    [DataAlt_HorTr] DATETIME,
    PRIMARY KEY ([Num_HorTr])
);
CREATE TABLE [InadimpEtapa] (
    [NumIep_ine] INT,
    [Num_ine] SMALLINT,
    [NumIeg_ine] SMALLINT,
    [DataInicio_ine] DATETIME,
    [DataFim_ine] DATETIME,
    [AtInat_ine] TINYINT,
    [UsrCad_ine] VARCHAR(8),
    [UsrResp_ine] VARCHAR(8),
    [UsrFinalizou_ine] VARCHAR(8),
    [Descr_ine] VARCHAR(1000),
    [Pendente_ine] BIT,
    PRIMARY KEY ([NumIep_ine], [Num_ine])
);
CREATE TABLE [InadimpEtapaGeral] (
    [Num_ieg] SMALLINT,
    [DiasAtraso_ieg] SMALLINT,
    [TituloEtapa_ieg] VARCHAR(20),
    [Descr_ieg] VARCHAR(1000),
    [UsrCad_ieg] VARCHAR(8),
    [DataCad_ieg] DATETIME,
    [AtInat_ieg] BIT,
    PRIMARY KEY ([Num_ieg])
);
CREATE TABLE [InadimpEtapaGeralObs] (
    [NumIeg_igo] SMALLINT,
    [Num_igo] SMALLINT,
    [Obs_igo] VARCHAR(1000),
    [DataCad_igo] DATETIME,
    [UsrCad_igo] VARCHAR(8),
    PRIMARY KEY ([NumIeg_igo], [Num_igo])
);
CREATE TABLE [InadimpEtapaObs] (
    [NumIep_ino] INT,
    [NumIne_ino] SMALLINT,
    [Num_ino] SMALLINT,
    [Obs_ino] VARCHAR(1000),
    [DataCad_ino] DATETIME,
    [UsrCad_ino] VARCHAR(8),
    PRIMARY KEY ([NumIep_ino], [NumIne_ino], [Num_ino])
);
CREATE TABLE [InadimpRecup] (
    [Num_iep] INT,
    [Empresa_iep] SMALLINT,
    [Obra_iep] VARCHAR(5),
    [NumVend_iep] INT,
    [NumParc_iep] INT,
    [TipoPrc_iep] VARCHAR(20),
    [NumParcGer_iep] INT,
    [DataCad_iep] DATETIME,
    [UsrCad_iep] VARCHAR(8),
    [Status_iep] INT,
    PRIMARY KEY ([Num_iep])
);
CREATE TABLE [InconsistenciasDeTela] (
    [Campo_IDT] NCHAR(20),
    [Mensagem_IDT] NVARCHAR(250),
    [ValorCorreto_IDT] NVARCHAR(20),
    PRIMARY KEY ([Campo_IDT])
);
CREATE TABLE [InfoUAUAgendamento] (
    [Num_Iagd] INT,
    [Descr_Iagd] VARCHAR(100),
    [CodTVenc_Iagd] VARCHAR(5),
    [TipoSubFreq_Iagd] TINYINT,
    [IntervaloSubFreq_Iagd] INT,
    [DataInicio_Iagd] DATETIME,
    [DataFim_Iagd] DATETIME,
    [HoraInicio_Iagd] INT,
    [HoraFim_Iagd] INT,
    [UsrCad_Iagd] VARCHAR(8),
    [DataCad_Iagd] DATETIME,
    [AtInat_Iagd] CHAR(1),
    [DataUltimaExec_Iagd] DATETIME,
    PRIMARY KEY ([Num_Iagd])
);
CREATE TABLE [InfoUAUAtendimento] (
    [NumIAgd_Iatd] INT,
    [NumCategComent_Iatd] VARCHAR(30),
    [CampoCodPes_Iatd] VARCHAR(250),
    PRIMARY KEY ([NumIAgd_Iatd])
);
CREATE TABLE [InfoUAUConsultaGeral] (
    [NumCgr_Icons] INT,
    [IntExtCgr_Icons] TINYINT,
    [NumIAgd_Icons] INT,
    PRIMARY KEY ([IntExtCgr_Icons], [NumCgr_Icons], [NumIAgd_Icons])
);
CREATE TABLE [InfoUAUEmail] (
    [NumIAgd_Imail] INT,
    [Assunto_Imail] VARCHAR(250),
    [Mensagem_Imail] NTEXT,
    [DestEmail_Imail] VARCHAR(300),
    [DestEmailCampo_Imail] VARCHAR(255),
    [EnviarTabDados_Imail] BIT,
    [FiltrarRegistros_Imail] CHAR(1),
    [AgruparRegistros_Imail] CHAR(1),
    [EnviarSemRegistros_Imail] CHAR(1),
    PRIMARY KEY ([NumIAgd_Imail])
);
CREATE TABLE [InfoUAUSMS] (
    [NumIAgd_Isms] INT,
    [Mensagem_psms] VARCHAR(160),
    [DataHoraEnvio_psms] DATETIME,
    [NumCelular_psms] VARCHAR(250),
    [CampoCelular_psms] VARCHAR(250),
    PRIMARY KEY ([NumIAgd_Isms])
);
CREATE TABLE [InfoUAUSmtp] (
    [Num_Iuausmtp] INT IDENTITY(1,1),
    [Servidor_Iuausmtp] VARCHAR(150),
    [Usuario_Iuausmtp] VARCHAR(150),
    [Senha_Iuausmtp] VARCHAR(150),
    [Porta_Iuausmtp] VARCHAR(6),
    [UsarSSL_Iuausmtp] BIT,
    [TipoEnvio_Iuausmtp] VARCHAR(15),
    [Token_Iuausmtp] TEXT,
    [Remetente_Iuausmtp] VARCHAR(100),
    PRIMARY KEY ([Num_Iuausmtp])
);
CREATE TABLE [InfoUAUTabDadosEmail] (
    [NumIagd_ITabCons] INT,
    [Num_ITabcons] INT,
    [Coluna_ITabCons] VARCHAR(255),
    [Alias_ITabCons] VARCHAR(255),
    PRIMARY KEY ([NumIagd_ITabCons], [Num_ITabcons])
);
CREATE TABLE [InfoUAUconfiguracoes] (
    [Remetente_IuauConf] VARCHAR(150),
    [Operador_IUAUConf] VARCHAR(150),
    [ServidorSmtp_IUAUConf] VARCHAR(150),
    [UsuarioSMTP_IUAUConf] VARCHAR(150),
    [SenhaSMTP_IUAUConf] VARCHAR(150),
    [PortaSMTP_IUAUConf] VARCHAR(6),
    [IPProxy_IUAUConf] VARCHAR(22),
    [PortaProxy_IUAUConf] VARCHAR(6),
    [UsuarioProxy_IUAUConf] VARCHAR(150),
    [SenhaProxy_IUAUConf] VARCHAR(150),
    [OperadoraSMS_IUAUConf] VARCHAR(20),
    [UsuarioTWW_IUAUConf] VARCHAR(100),
    [SenhaTWW_IUAUConf] VARCHAR(100),
    [UsarSSL_IUAUConf] BIT,
    [TelefoneVirtual_IUAUConf] VARCHAR(50),
    PRIMARY KEY ([Remetente_IuauConf])
);
CREATE TABLE [InformacaoTerceiro] (
    [Num_InfoTer] SMALLINT IDENTITY(1,1),
    [CodTerc_InfoTer] VARCHAR(4),
    [Desc_InfoTer] VARCHAR(20),
    [Valor_InfoTer] NUMERIC(18,6),
    [NumLotTrib_InfoTer] SMALLINT,
    [NumProce_InfoTer] INT,
    [DtAlteracao_InfoTer] DATETIME,
    [UsrAlt_InfoTer] VARCHAR(8),
    PRIMARY KEY ([Num_InfoTer])
);
CREATE TABLE [InsGeralCodigoBarra] (
    [CodIns_InsBarra] VARCHAR(10),
    [CodMarca_InsBarra] VARCHAR(30),
    [CodigoBarra_InsBarra] VARCHAR(100),
    [Anexos_InsBarra] TINYINT,
    [UsrAlt_InsBarra] VARCHAR(8),
    [DataAlt_InsBarra] DATETIME,
    PRIMARY KEY ([CodIns_InsBarra], [CodMarca_InsBarra])
);
CREATE TABLE [InsVinculo] (
    [Empresa_iv] SMALLINT,
    [Obra_iv] VARCHAR(5),
    [CodIns_Iv] VARCHAR(10),
    [RecOrVend_Iv] TINYINT,
    [Contrato_Iv] INT,
    [Produto_Iv] INT,
    [VincData_Iv] TINYINT,
    [Data_Iv] DATETIME,
    [EmpresaVinc_Iv] SMALLINT,
    [ObraVinc_Iv] VARCHAR(5),
    [ItemVinc_iv] VARCHAR(50),
    PRIMARY KEY ([CodIns_Iv], [Contrato_Iv], [Empresa_iv], [ItemVinc_iv], [Obra_iv], [Produto_Iv], [RecOrVend_Iv], [VincData_Iv])
);
CREATE TABLE [InsalubAposentFunc] (
    [Num_InsApFunc] INT IDENTITY(1,1),
    [DataInicio_InsApFunc] DATETIME,
    [DataTermino_InsApFunc] DATETIME,
    [Anexos_InsApFunc] TINYINT,
    [InsalPeric_InsApFunc] TINYINT,
    [AposentEsp_InsApFunc] TINYINT,
    [DataAlt_InsApFunc] DATETIME,
    [UsrAlt_InsApFunc] VARCHAR(8),
    PRIMARY KEY ([Num_InsApFunc])
);
CREATE TABLE [InstrutorTreinamento] (
    [Emp_InstTr] SMALLINT,
    [NumSol_InstTr] INT,
    [CodPes_InstTr] INT,
    [CargaHor_InstTr] INT,
    [Observação_InstTr] VARCHAR(255),
    [Anexos_InstTr] TINYINT,
    PRIMARY KEY ([CodPes_InstTr], [Emp_InstTr], [NumSol_InstTr])
);
CREATE TABLE [InsumoCat] (
    [CodIns_ci] VARCHAR(10),
    [CodCat_ci] VARCHAR(30),
    [Quem_ci] VARCHAR(8),
    PRIMARY KEY ([CodCat_ci], [CodIns_ci])
);
CREATE TABLE [InsumoFechado] (
    [Empresa_if] SMALLINT,
    [Obra_if] VARCHAR(5),
    [MesVo_if] DATETIME,
    [Ins_if] VARCHAR(10),
    [MesPl_if] DATETIME,
    [Item_if] VARCHAR(50),
    [Comp_if] VARCHAR(10),
    [Prod_if] INT,
    [Contrato_if] INT,
    [Valor_if] NUMERIC(18,6),
    PRIMARY KEY ([Comp_if], [Contrato_if], [Empresa_if], [Ins_if], [Item_if], [MesPl_if], [MesVo_if], [Obra_if], [Prod_if])
);
CREATE TABLE [InsumoMes] (
    [Empresa_insm] SMALLINT,
    [Obra_insm] VARCHAR(5),
    [CodIns_insm] VARCHAR(10),
    [Mes_insm] DATETIME,
    [Tpagto_insm] TINYINT,
    [Ncompra_insm] SMALLINT,
    [NumPgto_insm] SMALLINT,
    [Compra_insm] SMALLINT,
    [AntCompra_insm] SMALLINT,
    [Util_insm] SMALLINT,
    [Tvenc_insm] VARCHAR(5),
    [Tcompra_insm] VARCHAR(5),
    [FezFolha_insm] TINYINT,
    PRIMARY KEY ([CodIns_insm], [Empresa_insm], [Mes_insm], [Obra_insm])
);
CREATE TABLE [InsumoMesDesc] (
    [Empresa_Idesc] SMALLINT,
    [Obra_IDesc] VARCHAR(5),
    [InsumoPl_IDesc] VARCHAR(10),
    [InsumoDesc_IDesc] VARCHAR(10),
    [PlMes_IDesc] DATETIME,
    [Porc_IDesc] NUMERIC(18,15),
    [TVenc_IDesc] VARCHAR(5),
    [Anexos_IDesc] TINYINT,
    [DataCad_IDesc] DATETIME,
    [UsrCad_IDesc] VARCHAR(8),
    PRIMARY KEY ([Empresa_Idesc], [Obra_IDesc])
);
CREATE TABLE [InsumoOrcaDesconto] (
    [Num_ciod] INT IDENTITY(1,1),
    [NumInsO_ciod] INT,
    [InsumoDesc_ciod] VARCHAR(10),
    [Porc_ciod] NUMERIC(18,15),
    [TVenc_ciod] VARCHAR(5),
    [DataCad_ciod] DATETIME,
    [UsrCad_ciod] VARCHAR(8),
    PRIMARY KEY ([Num_ciod])
);
CREATE TABLE [InsumoOrcaGe] (
    [Empresa_insO] SMALLINT,
    [Obra_insO] VARCHAR(5),
    [CodOrc_insO] INT,
    [CodIns_insO] VARCHAR(10),
    [CodUn_InsO] VARCHAR(5),
    [NumGe_InsO] INT,
    [TipoControle_InsO] TINYINT,
    PRIMARY KEY ([CodIns_insO], [CodOrc_insO], [CodUn_InsO], [Empresa_insO], [NumGe_InsO], [Obra_insO])
);
CREATE TABLE [Insumos] (
    [Empresa_ins] SMALLINT,
    [Obra_ins] VARCHAR(5),
    [Cod_ins] VARCHAR(10),
    [Descr_ins] VARCHAR(255),
    [Unid_ins] VARCHAR(5),
    [CatIns_ins] VARCHAR(30),
    [Anexos_ins] TINYINT,
    [IntExt_ins] VARCHAR(1),
    [DataCot_ins] DATETIME,
    [Estoque_ins] TINYINT,
    [G1G2_ins] TINYINT,
    [VincReceita_ins] TINYINT,
    [Tipo_ins] TINYINT,
    [Encargo_ins] TINYINT,
    [PgtoEntPed_ins] TINYINT,
    [EmpTransF_ins] SMALLINT,
    [ObraTransF_ins] VARCHAR(5),
    [ProdTransF_ins] INT,
    [ContratoTransF_ins] INT,
    [ItemTransF_ins] VARCHAR(50),
    [PgtoEnc_ins] TINYINT,
    [VincDespesa_ins] TINYINT,
    PRIMARY KEY ([Cod_ins], [Empresa_ins], [Obra_ins])
);
CREATE TABLE [InsumosVinculoHCM] (
    [Num_ivh] INT IDENTITY(1,1),
    [CodCifHCM_ivh] SMALLINT,
    [CodInsPL_ivh] VARCHAR(10),
    [DtInicio_ivh] DATETIME,
    [DtFim_ivh] DATETIME,
    [Empresa_ivh] SMALLINT,
    [Obra_ivh] VARCHAR(5),
    [UsrAlteracao_ivh] VARCHAR(8),
    [DtAlteracao_ivh] DATETIME,
    [EstCargoHCM_ivh] SMALLINT,
    [CodCargoHCM_ivh] VARCHAR(100),
    [MesPlanejado_ivh] TINYINT,
    [ReplanejarAutomatico_ivh] BIT,
    PRIMARY KEY ([Num_ivh])
);
CREATE TABLE [Integracao] (
    [Num_int] INT IDENTITY(1,1),
    [Nome_int] VARCHAR(40),
    [Descr_int] VARCHAR(250),
    [UsrCad_int] VARCHAR(8),
    [DataCad_int] DATETIME,
    [UsrAlt_int] VARCHAR(8),
    [DataAlt_int] DATETIME,
    [Ativo_int] BIT,
    PRIMARY KEY ([Num_int])
);
CREATE TABLE [IntegracaoConfig] (
    [Num_intc] INT IDENTITY(1,1),
    [NumInt_intc] INT,
    [Configuracao_intc] VARCHAR(40),
    [Valor_intc] TEXT,
    [Ativo_intc] BIT,
    PRIMARY KEY ([Num_intc])
);
CREATE TABLE [IntegracaoContabilHCMGrupo] (
    [Num_ichg] INT IDENTITY(1,1),
    [NumIch_ichg] INT,
    [Campo_ichg] VARCHAR(50),
    [DescrCampo_ichg] VARCHAR(50),
    [UsrAlteracao_ichg] VARCHAR(8),
    [DtAlteracao_ichg] DATETIME,
    PRIMARY KEY ([Num_ichg])
);
CREATE TABLE [IntegracaoProcessoPagtoHCM] (
    [Num_iph] INT IDENTITY(1,1),
    [CodCifHCM_iph] SMALLINT,
    [CodForn_iph] INT,
    [GerarDocFiscal_iph] BIT,
    [EspecieDoc_iph] VARCHAR(2),
    [DtDocFiscal_iph] TINYINT,
    [UsrAlteracao_iph] VARCHAR(8),
    [DtAlteracao_iph] DATETIME,
    [TipoFornecedor_iph] TINYINT,
    [AgruparProcesso_iph] BIT,
    [CodFornProcAgrupado_iph] INT,
    [AgruparComOutrosCIF_iph] BIT,
    [Encargo_iph] BIT,
    [ProcServico_iph] BIT,
    [CodComp_iph] VARCHAR(10),
    [TipoImposto_iph] TINYINT,
    [NumCimp_iph] INT,
    [CodIns_iph] VARCHAR(10),
    PRIMARY KEY ([Num_iph])
);
CREATE TABLE [IntegracaoWebserviceHCM] (
    [Num_iwh] INT IDENTITY(1,1),
    [UrlWebService_iwh] VARCHAR(255),
    [UsuarioHCM_iwh] VARCHAR(100),
    [SenhaHCM_iwh] VARCHAR(100),
    [UsrAlteracao_iwh] VARCHAR(8),
    [DtAlteracao_iwh] DATETIME,
    [IDIntegracao_iwh] VARCHAR(10),
    PRIMARY KEY ([Num_iwh])
);
CREATE TABLE [IntermediarioDigitalCob] (
    [Id_idc] BIGINT IDENTITY(1,1),
    [Empresa_pcb] SMALLINT,
    [Num_pcb] INT,
    [NumIntermediario_idc] SMALLINT,
    [Status_idc] BIT,
    [UrlWebHook_idc] VARCHAR(500),
    [LogoImpressaoBoleto_idc] VARCHAR(500),
    [CapTarifa_idc] VARCHAR(30),
    [CodCategFinan_idc] VARCHAR(30),
    [QtdeDiasBaixaBoleto_idc] SMALLINT,
    [QtdeDiasBaixaBoletoAvulso_idc] SMALLINT,
    [LayoutImpressao_idc] TINYINT,
    PRIMARY KEY ([Id_idc])
);
CREATE TABLE [IntermediarioDigitalCobCredenciamento] (
    [Id_idcc] BIGINT IDENTITY(1,1),
    [Id_idc] BIGINT,
    [Chave_idcc] VARCHAR(100),
    [Valor_idcc] TEXT,
    PRIMARY KEY ([Id_idcc])
);
CREATE TABLE [ItemMenuModuloEmpresa] (
    [NumMod_ItemMnuModEmp] TINYINT,
    [NomeMenuPai_ItemMnuModEmp] VARCHAR(50),
    [NomeMenu_ItemMnuModEmp] VARCHAR(50)
);
CREATE TABLE [ItemPedProcesso] (
    [Empresa_ItemProc] SMALLINT,
    [Obra_ItemProc] VARCHAR(5),
    [Insumo_ItemProc] VARCHAR(10),
    [NumPedido_ItemProc] INT,
    [ItemPed_ItemProc] SMALLINT,
    [NumProc_ItemProc] INT,
    PRIMARY KEY ([Empresa_ItemProc], [Insumo_ItemProc], [ItemPed_ItemProc], [NumPedido_ItemProc], [NumProc_ItemProc], [Obra_ItemProc])
);
CREATE TABLE [ItemPedSI] (
    [Empresa_pedsi] SMALLINT,
    [Obra_pedsi] VARCHAR(5),
    [Insumo_pedsi] VARCHAR(10),
    [Contrato_pedsi] INT,
    [Produto_pedsi] INT,
    [Servico_pedsi] VARCHAR(10),
    [Item_pedsi] VARCHAR(50),
    [PlMes_pedsi] DATETIME,
    [InsVinc_pedsi] VARCHAR(10),
    [NumPedido_pedsi] INT,
    [ItemPed_pedsi] SMALLINT,
    [Qtde_pedsi] NUMERIC(18,6),
    [Num_PedSi] INT,
    [ItemContrato_PedSi] SMALLINT,
    PRIMARY KEY ([Num_PedSi])
);
CREATE TABLE [ItemPedSiTemp] (
    [Empresa_Tmp] SMALLINT,
    [Obra_Tmp] VARCHAR(5),
    [Item_Tmp] VARCHAR(50),
    [Mes_Tmp] DATETIME,
    [Comp_Tmp] VARCHAR(10),
    [Prod_Tmp] INT,
    [Contrato_Tmp] INT,
    [InsumoPl_Tmp] VARCHAR(10),
    [Insumo_Tmp] VARCHAR(10),
    [NumPedido_Tmp] INT,
    [ItemPed_Tmp] SMALLINT,
    [Qtde_Tmp] NUMERIC(30,18),
    PRIMARY KEY ([Comp_Tmp], [Contrato_Tmp], [Empresa_Tmp], [InsumoPl_Tmp], [Insumo_Tmp], [ItemPed_Tmp], [Item_Tmp], [Mes_Tmp], [NumPedido_Tmp], [Obra_Tmp], [Prod_Tmp])
);
CREATE TABLE [ItemProcSI] (
    [Empresa_itsi] SMALLINT,
    [Obra_itsi] VARCHAR(5),
    [NumProc_itsi] INT,
    [InsumoProc_itsi] VARCHAR(10),
    [Item_itsi] VARCHAR(50),
    [Prod_itsi] INT,
    [Contrato_itsi] INT,
    [Comp_itsi] VARCHAR(10),
    [InsumoPL_itsi] VARCHAR(10),
    [PLMes_itsi] DATETIME,
    [Qtde_itsi] NUMERIC(30,18),
    [Preco_itsi] NUMERIC(30,18),
    [Porc_itsi] NUMERIC(18,17),
    [ValDesconto_itsi] NUMERIC(18,6),
    [ValAcrescimo_itsi] NUMERIC(18,6),
    [ValParcelaExcluida_itsi] NUMERIC(18,6),
    [PorcItem_itsi] NUMERIC(18,17),
    PRIMARY KEY ([Comp_itsi], [Contrato_itsi], [Empresa_itsi], [InsumoPL_itsi], [InsumoProc_itsi], [Item_itsi], [NumProc_itsi], [Obra_itsi], [PLMes_itsi], [Prod_itsi])
);
CREATE TABLE [ItemProcSIEstornoCusto] (
    [Empresa_itest] SMALLINT,
    [Obra_itest] VARCHAR(5),
    [Item_itest] VARCHAR(50),
    [Mes_itest] DATETIME,
    [Comp_itest] VARCHAR(10),
    [Prod_itest] INT,
    [Contrato_itest] INT,
    [Ins_itest] VARCHAR(10),
    [MesOrigem_itest] DATETIME,
    [TipoAcresDesc_itest] TINYINT,
    [NumeroAcrescDesc_itest] INT,
    [NumParcAcrescDesc_itest] SMALLINT,
    [NumContAcrescDesc_itest] INT,
    [NumContParc_itest] INT,
    [NumParc_itest] SMALLINT,
    [ValDesconto_itest] NUMERIC(18,6),
    [ValAcrescimo_itest] NUMERIC(18,6),
    [ValParcelaExcluida_itest] NUMERIC(18,6),
    [Num_itest] INT IDENTITY(1,1)
);
CREATE TABLE [ItemProcSiIntegracao] (
    [Empresa_itsi] SMALLINT,
    [NumProc_itsi] INT,
    [Obra_itsi] VARCHAR(5),
    [InsumoProc_itsi] VARCHAR(10),
    [Item_itsi] VARCHAR(50),
    [Prod_itsi] INT,
    [Contrato_itsi] INT,
    [Serv_itsi] VARCHAR(10),
    [InsumoPL_itsi] VARCHAR(10),
    [PLMes_itsi] DATETIME,
    [Qtde_itsi] NUMERIC(30,18),
    [Preco_itsi] NUMERIC(30,18),
    PRIMARY KEY ([Contrato_itsi], [Empresa_itsi], [InsumoPL_itsi], [InsumoProc_itsi], [Item_itsi], [NumProc_itsi], [Obra_itsi], [PLMes_itsi], [Prod_itsi], [Serv_itsi])
);
CREATE TABLE [ItensContEstPl] (
    [Empresa_icep] SMALLINT,
    [Obra_icep] VARCHAR(5),
    [Item_icep] VARCHAR(50),
    [Serv_icep] VARCHAR(10),
    [Prod_icep] INT,
    [Contrato_icep] INT,
    [SequenciaPl_icep] VARCHAR(20),
    [ContratoServ_icep] INT,
    [ItemContServ_icep] SMALLINT,
    [SequenciaContServ_icep] VARCHAR(20),
    PRIMARY KEY ([ContratoServ_icep], [Contrato_icep], [Empresa_icep], [ItemContServ_icep], [Item_icep], [Obra_icep], [Prod_icep], [SequenciaContServ_icep], [SequenciaPl_icep], [Serv_icep])
);
CREATE TABLE [ItensContOrcamento] (
    [Empresa_icorc] SMALLINT,
    [Obra_icorc] VARCHAR(5),
    [NumOrca_icorc] INT,
    [Item_icorc] VARCHAR(50),
    [Serv_icorc] VARCHAR(10),
    [ItemCont_icorc] SMALLINT,
    [Contrato_icorc] INT,
    PRIMARY KEY ([Contrato_icorc], [Empresa_icorc], [ItemCont_icorc], [Item_icorc], [NumOrca_icorc], [Obra_icorc], [Serv_icorc])
);
CREATE TABLE [ItensContPl] (
    [Empresa_icp] SMALLINT,
    [Obra_icp] VARCHAR(5),
    [Item_icp] VARCHAR(50),
    [Serv_icp] VARCHAR(10),
    [Prod_icp] INT,
    [Contrato_icp] INT,
    [ContratoServ_icp] INT,
    [ItemContServ_icp] SMALLINT,
    PRIMARY KEY ([ContratoServ_icp], [Contrato_icp], [Empresa_icp], [ItemContServ_icp], [Item_icp], [Obra_icp], [Prod_icp], [Serv_icp])
);
CREATE TABLE [ItensContSi] (
    [Empresa_ItSi] SMALLINT,
    [Contrato_ItSi] INT,
    [Item_ItSi] SMALLINT,
    [Obra_ItSi] VARCHAR(5),
    [Ins_ItSi] VARCHAR(10),
    [Serv_ItSi] VARCHAR(10),
    [ItemPl_ItSi] VARCHAR(50),
    [Produto_ItSi] INT,
    [ContratoPl_ItSi] INT,
    [Porc_ItSi] NUMERIC(18,17),
    [Total_ItSi] NUMERIC(18,6),
    PRIMARY KEY ([ContratoPl_ItSi], [Contrato_ItSi], [Empresa_ItSi], [Ins_ItSi], [ItemPl_ItSi], [Item_ItSi], [Obra_ItSi], [Produto_ItSi], [Serv_ItSi])
);
CREATE TABLE [ItensContrato] (
    [Empresa_itens] SMALLINT,
    [Contrato_itens] INT,
    [Item_itens] SMALLINT,
    [Serv_itens] VARCHAR(10),
    [Descr_itens] VARCHAR(255),
    [Unid_itens] VARCHAR(5),
    [Qtde_itens] NUMERIC(18,6),
    [Preco_itens] NUMERIC(18,6),
    [Origem_itens] TINYINT,
    [Reaj_itens] SMALLINT,
    [Cap_itens] VARCHAR(30),
    [Categ_itens] VARCHAR(30),
    [TipoServMat_Itens] BIT,
    [SaldoMedicao_Itens] NUMERIC(30,23),
    PRIMARY KEY ([Contrato_itens], [Empresa_itens], [Item_itens])
);
CREATE TABLE [ItensContratoCotIns] (
    [Empresa_ItContCot] SMALLINT,
    [Cotacao_ItContCot] INT,
    [NumSimu_ItContCot] SMALLINT,
    [CodIns_ItContCot] VARCHAR(10),
    [CodForn_ItContCot] INT,
    [Condicao_ItContCot] TINYINT,
    [Contrato_ItContCot] INT,
    [Item_ItContCot] SMALLINT,
    PRIMARY KEY ([CodForn_ItContCot], [CodIns_ItContCot], [Condicao_ItContCot], [Contrato_ItContCot], [Cotacao_ItContCot], [Empresa_ItContCot], [Item_ItContCot], [NumSimu_ItContCot])
);
CREATE TABLE [ItensContratoHist] (
    [Empresa_itensHist] SMALLINT,
    [Contrato_itensHist] INT,
    [NumHist_itenshist] INT,
    [Item_itensHist] SMALLINT,
    [Serv_itensHist] VARCHAR(10),
    [Descr_itensHist] VARCHAR(255),
    [Unid_itensHist] VARCHAR(5),
    [Qtde_itensHist] NUMERIC(18,6),
    [Preco_itensHist] NUMERIC(18,6),
    [Origem_itensHist] TINYINT,
    [Reaj_itensHist] SMALLINT,
    [Cap_itensHist] VARCHAR(30),
    [Categ_itensHist] VARCHAR(30),
    [TipoServMat_ItensHist] BIT,
    [SaldoMedicao_ItensHist] NUMERIC(30,23),
    PRIMARY KEY ([Contrato_itensHist], [Empresa_itensHist], [Item_itensHist], [NumHist_itenshist])
);
CREATE TABLE [ItensContratoVinculo] (
    [Num_icv] INT IDENTITY(1,1),
    [Empresa_icv] SMALLINT,
    [Contrato_icv] INT,
    [ItemMat_icv] SMALLINT,
    [ItemServ_icv] SMALLINT,
    [UsrCad_icv] VARCHAR(8),
    [DataCad_icv] DATETIME,
    PRIMARY KEY ([Num_icv])
);
CREATE TABLE [ItensContratoVinculoAcomp] (
    [NumIcv_icva] INT,
    [Empresa_icva] SMALLINT,
    [Contrato_icva] INT,
    [CodAec_icva] INT,
    [QtdeAplic_icva] FLOAT,
    [CodMatAec_icva] INT,
    PRIMARY KEY ([NumIcv_icva], [Empresa_icva], [Contrato_icva], [CodAec_icva])
);
CREATE TABLE [ItensControleFisicoOrcamento] (
    [Num_icfo] INT IDENTITY(1,1),
    [NumIabc_icfo] INT,
    [NumCfo_icfo] INT,
    [CodIns_icfo] VARCHAR(10),
    [DataCadastro_icfo] DATETIME,
    [Quem_icfo] VARCHAR(8),
    [QuantidadeEmPedido_icfo] NUMERIC(22,10),
    [QuantidadeComprasRealizadas_icfo] NUMERIC(22,10),
    [DataAlteracaoVinculo_icfo] DATETIME,
    [QuemAlterou_icfo] VARCHAR(8),
    [NumJusPadrao_icfo] INT,
    [QuantidadeEmContrato_icfo] NUMERIC(22,10),
    [TipoControle_icfo] TINYINT,
    [Anexos_icfo] TINYINT,
    PRIMARY KEY ([Num_icfo])
);
CREATE TABLE [ItensCotComparativos_temp] (
    [Num_CompTemp] INT IDENTITY(1,1),
    [Empresa_CompTemp] SMALLINT,
    [Obra_CompTemp] VARCHAR(5),
    [NumPed_CompTemp] INT,
    [InsServ_CompTemp] VARCHAR(10),
    [CodFornMin_CompTemp] INT,
    [PrecoMin_CompTemp] NUMERIC(18,6),
    [CodFornMeta_CompTemp] INT,
    [PrecoMeta_CompTemp] NUMERIC(18,6),
    [CodFornFat_CompTemp] INT,
    [PrecoFat_CompTemp] NUMERIC(18,6),
    [PrecoMinGeral_CompTemp] NUMERIC(18,6),
    [CodFornMinGeral_CompTemp] INT,
    PRIMARY KEY ([Num_CompTemp])
);
CREATE TABLE [ItensCotPrecoMeta] (
    [Empresa_ItCotMeta] SMALLINT,
    [NumCot_ItCotMeta] INT,
    [NumPrecoMeta_ItCotMeta] INT
);
CREATE TABLE [ItensCotaNet_temp] (
    [Empresa_cotn] SMALLINT,
    [Obra_cotn] VARCHAR(5),
    [NumCot_cotn] INT,
    [CodIns_cotn] VARCHAR(10),
    [DtGer_cotn] DATETIME,
    [Item_cotn] VARCHAR(50),
    [Pedido_cotn] INT,
    [Estoque_cotn] TINYINT,
    [Obs_cotn] VARCHAR(255),
    [ItemPed_cotn] SMALLINT,
    PRIMARY KEY ([CodIns_cotn], [Empresa_cotn], [ItemPed_cotn], [Obra_cotn], [Pedido_cotn])
);
CREATE TABLE [ItensCotacao] (
    [Empresa_item] SMALLINT,
    [NumCot_item] INT,
    [CodIns_item] VARCHAR(10),
    [CondPag_item] TINYINT,
    [CodForn_item] INT,
    [Preco_item] NUMERIC(18,6),
    [Status_item] TINYINT,
    [QtdeSolicit_item] NUMERIC(18,6),
    [QtdeCot_item] NUMERIC(18,6),
    [Unid_item] VARCHAR(5),
    [Marca_item] VARCHAR(100),
    [Ipi_item] NUMERIC(18,6),
    [NForn_item] TINYINT,
    [QtdeEnt_cfc] TINYINT,
    [IntervEnt_cfc] TINYINT,
    [CodMarca_Item] VARCHAR(30),
    [PorcIpi_Item] NUMERIC(8,6),
    [PorcIcms_Item] NUMERIC(8,6),
    [ValorIcms_Item] NUMERIC(18,6),
    [ItemCot_Item] SMALLINT,
    PRIMARY KEY ([CodForn_item], [CodIns_item], [CondPag_item], [Empresa_item], [NumCot_item])
);
CREATE TABLE [ItensCotacaoServ] (
    [Empresa_ItemServ] SMALLINT,
    [NumCot_ItemServ] INT,
    [Serv_ItemServ] VARCHAR(10),
    [CodForn_ItemServ] INT,
    [Preco_ItemServ] NUMERIC(18,6),
    [Status_ItemServ] TINYINT,
    [QtdeCot_ItemServ] NUMERIC(18,6),
    [QtdeSolicit_ItemServ] NUMERIC(18,6),
    [Unid_ItemServ] VARCHAR(5),
    [NForn_ItemServ] TINYINT,
    [CondPag_ItemServ] TINYINT,
    [ItemCot_ItemServ] SMALLINT,
    PRIMARY KEY ([CodForn_ItemServ], [CondPag_ItemServ], [Empresa_ItemServ], [NumCot_ItemServ], [Serv_ItemServ])
);
CREATE TABLE [ItensCurvaABC] (
    [Num_iabc] INT IDENTITY(1,1),
    [NumAbc_iabc] INT,
    [CodUn_iabc] VARCHAR(5),
    [CodigoInsumo_iabc] VARCHAR(10),
    [Quantidade_iabc] NUMERIC(22,10),
    [Preco_iabc] NUMERIC(22,10),
    [QuantidadeVinculada_iabc] NUMERIC(22,10),
    [PercentualSimples_iabc] FLOAT,
    [PercentualAcumulado_iabc] FLOAT,
    [QuantidadeImprod_iabc] NUMERIC(22,10),
    [PrecoImprod_iabc] NUMERIC(22,10),
    [Total_iabc] NUMERIC(22,10),
    [QuantValor_iabc] NUMERIC(22,10),
    [TipoControle_iabc] TINYINT,
    PRIMARY KEY ([Num_iabc])
);
CREATE TABLE [ItensDeEstrutura] (
    [Codigo_cger] VARCHAR(30),
    [Desc_cger] VARCHAR(50),
    [Anexos_Cger] TINYINT,
    [AtInat_cger] TINYINT,
    PRIMARY KEY ([Codigo_cger])
);
CREATE TABLE [ItensDevolucaoMaterial] (
    [NumDev_idm] INT,
    [Item_idm] INT,
    [Empresa_idm] SMALLINT,
    [Obra_idm] VARCHAR(5),
    [CodInsProc_idm] VARCHAR(10),
    [QtdeDev_idm] NUMERIC(18,6),
    [Preco_idm] NUMERIC(18,6),
    [Total_idm] NUMERIC(18,2),
    [NumProc_idm] INT,
    [ValDiferenca_idm] NUMERIC(30,18),
    PRIMARY KEY ([Item_idm], [NumDev_idm])
);
CREATE TABLE [ItensEntrega] (
    [Empresa_ItensEnt] SMALLINT,
    [NumCot_ItensEnt] INT,
    [CondPag_ItensEnt] TINYINT,
    [CodIns_ItensEnt] VARCHAR(10),
    [CodForn_ItensEnt] INT,
    [NumEnt_ItensEnt] INT,
    [Qtde_ItensEnt] NUMERIC(18,6),
    [Num_ItensEnt] INT IDENTITY(1,1),
    [CodServ_ItensEnt] VARCHAR(10),
    PRIMARY KEY ([Num_ItensEnt])
);
CREATE TABLE [ItensHistSincronizacaoOrcaPlan] (
    [Num_ihsop] INT IDENTITY(1,1),
    [NumHist_ihsop] INT,
    [ItemOrca_ihsop] VARCHAR(50),
    [ServOrca_ihsop] VARCHAR(10),
    [UnidServOrca_ihsop] VARCHAR(5),
    [QtdServOrca_ihsop] NUMERIC(18,6),
    [InsOrca_ihsop] VARCHAR(10),
    [UnidInsOrca_ihsop] VARCHAR(5),
    [QtdInsOrca_ihsop] NUMERIC(22,10),
    [PrecoInsOrca_ihsop] NUMERIC(22,10),
    [ProdEqOrca_ihsop] NUMERIC(18,6),
    [DiniOrca_ihsop] DATETIME,
    [DfimOrca_ihsop] DATETIME,
    [ProdutoPL_ihsop] INT,
    [ContratoPL_ihsop] INT,
    [ItemPL_ihsop] VARCHAR(50),
    [ServPL_ihsop] VARCHAR(10),
    [UnidServPL_ihsop] VARCHAR(5),
    [InsPL_ihsop] VARCHAR(10),
    [UnidInsPL_ihsop] VARCHAR(5),
    PRIMARY KEY ([Num_ihsop])
);
CREATE TABLE [ItensListaPrecoReferForn] (
    [NumLista_ilprf] INT,
    [CodIns_ilprf] VARCHAR(10),
    [CodForn_ilprf] INT,
    [Preco_ilprf] NUMERIC(18,6),
    [DataCot_ilprf] DATETIME,
    [Data_ilprf] DATETIME,
    [UsrAlt_ilprf] VARCHAR(8),
    [QtdeMinima_ilprf] NUMERIC(18,6),
    [Multiplo_ilprf] NUMERIC(18,6),
    [DiasEntrega_ilprf] INT,
    [TipoFrete_ilprf] TINYINT,
    [Observacao_ilprf] VARCHAR(500),
    [PorcIPI_ilprf] NUMERIC(8,6),
    [ValorIPI_ilprf] NUMERIC(18,6),
    [PorcICMS_ilprf] NUMERIC(8,6),
    [ValorICMS_ilprf] NUMERIC(18,6),
    [PorcDifICMS_ilprf] NUMERIC(8,6),
    [ValorDifICMS_ilprf] NUMERIC(18,6),
    [Num_ilprf] INT IDENTITY(1,1),
    PRIMARY KEY ([CodForn_ilprf], [CodIns_ilprf], [NumLista_ilprf])
);
CREATE TABLE [ItensListaPrecoReferFornFinal] (
    [Num_ilprff] INT IDENTITY(1,1),
    [NumIlprf_ilprff] INT,
    [PorcIPI_ilprff] NUMERIC(8,6),
    [ValorIPI_ilprff] NUMERIC(18,6),
    [PorcICMS_ilprff] NUMERIC(8,6),
    [ValorICMS_ilprff] NUMERIC(18,6),
    [PorcDifICMS_ilprff] NUMERIC(8,6),
    [ValorDifICMS_ilprff] NUMERIC(18,6),
    [PrecoFinal_ilprff] NUMERIC(18,6),
    [Data_ilprff] DATETIME,
    [UsrAlt_ilprff] VARCHAR(8),
    PRIMARY KEY ([Num_ilprff])
);
CREATE TABLE [ItensListaPrecoReferencia] (
    [NumLista_ilpr] INT,
    [CodIns_ilpr] VARCHAR(10),
    [Preco_ilpr] NUMERIC(18,6),
    [PrecoManual_ilpr] NUMERIC(18,6),
    [Unidade_ilpr] VARCHAR(5),
    [FornecOrigem_ilpr] INT,
    [OrigemPreco_ilpr] TINYINT,
    [DataCot_ilpr] DATETIME,
    [UsrAlt_ilpr] VARCHAR(8),
    [DataManual_ilpr] DATETIME,
    [Qtde_ilpr] NUMERIC(18,6),
    [Observacao_ilpr] VARCHAR(500),
    [PorcIPI_ilprf] NUMERIC(8,6),
    [ValorIPI_ilprf] NUMERIC(18,6),
    [PorcICMS_ilprf] NUMERIC(8,6),
    [ValorICMS_ilprf] NUMERIC(18,6),
    [PorcDifICMS_ilprf] NUMERIC(8,6),
    [ValorDifICMS_ilprf] NUMERIC(18,6),
    PRIMARY KEY ([CodIns_ilpr], [NumLista_ilpr])
);
CREATE TABLE [ItensManut] (
    [Num_ItensMnt] INT,
    [NumMnt_ItensMnt] INT,
    [NumPat_ItensMnt] INT,
    [CodIns_ItensMnt] VARCHAR(10),
    [Qtde_ItensMnt] NUMERIC(18,6),
    [PrecoUnit_ItensMnt] NUMERIC(18,6),
    [UsrAlt_ItensMnt] VARCHAR(50),
    [DataAlt_ItensMnt] DATETIME,
    [Tipo_ItensMnt] TINYINT,
    [Obs_ItensMnt] NTEXT,
    [Anexos_ItensMnt] TINYINT,
    [PorcServ_ItensMnt] NUMERIC(18,6),
    [NumProcPag_ItensMnt] INT,
    [Empresa_ItensMnt] SMALLINT,
    [Obra_ItensMnt] VARCHAR(5),
    [Insumo_ItensMnt] VARCHAR(10),
    [NumPedido_ItensMnt] INT,
    [ItemPed_ItensMnt] SMALLINT,
    [Cotar_ItensMnt] BIT,
    [CodUn_ItensMnt] VARCHAR(5),
    [CodRevGer_ItensMnt] INT,
    [NumPatRevProg_ItensMnt] INT,
    [NumRevProg_ItensMnt] INT,
    PRIMARY KEY ([NumMnt_ItensMnt], [NumPat_ItensMnt], [Num_ItensMnt])
);
CREATE TABLE [ItensMedicao] (
    [Empresa_Item] SMALLINT,
    [Contrato_Item] INT,
    [CodMed_Item] INT,
    [Ins_Item] VARCHAR(10),
    [Qtde_Item] NUMERIC(18,6),
    [PrecoUnit_Item] NUMERIC(18,6),
    [Unid_Item] VARCHAR(5),
    [Reaj_item] NUMERIC(18,2),
    [Desc_Item] NUMERIC(18,2),
    [ValDiferenca_Item] NUMERIC(30,23),
    [Total_Item] NUMERIC(18,2),
    [ItensCont_Item] SMALLINT,
    [ValDeducaoBaseISS_Item] NUMERIC(18,6),
    [ValDeducaoBaseINSS_Item] NUMERIC(18,6),
    PRIMARY KEY ([CodMed_Item], [Contrato_Item], [Empresa_Item], [Ins_Item], [ItensCont_Item])
);
CREATE TABLE [ItensNotaFiscalEnt] (
    [EmpresaNfe_infe] SMALLINT,
    [Item_Infe] SMALLINT,
    [Valor_Infe] NUMERIC(18,6),
    [Num_infe] INT,
    [NumServ_infe] VARCHAR(10),
    [DescrServ_infe] VARCHAR(1000),
    [Unid_infe] VARCHAR(5),
    [Qtde_infe] NUMERIC(18,6),
    [ValUnit_infe] NUMERIC(18,6),
    [CalcImposto_infe] TINYINT,
    [CFOP_infe] VARCHAR(7),
    [Tipo_infe] VARCHAR(3),
    [NumSTPis_infe] INT,
    [NumSTCofins_infe] INT,
    [ValBasePisCredito_infe] NUMERIC(18,6),
    [PorcPisCredito_infe] NUMERIC(18,15),
    [ValPisCredito_infe] NUMERIC(18,6),
    [ValBaseCofinsCredito_infe] NUMERIC(18,6),
    [PorcCofinsCredito_infe] NUMERIC(18,15),
    [ValCofinsCredito_infe] NUMERIC(18,6),
    [NaturezaCredito_infe] VARCHAR(2),
    [STPis_infe] VARCHAR(3),
    [STCofins_infe] VARCHAR(3),
    [NumApi_infe] SMALLINT,
    [NumMscPlc_infe] SMALLINT,
    [AnoPlc_infe] SMALLINT,
    [ContaPlc_infe] VARCHAR(25),
    PRIMARY KEY ([EmpresaNfe_infe], [Item_Infe], [Num_infe])
);
CREATE TABLE [ItensNotaFiscalEntProdutoDifICMS] (
    [Empresa_infep] SMALLINT,
    [NumNfe_infep] INT,
    [Num_infep] INT,
    [ValContabil_infep] NUMERIC(18,6),
    [PorcDiferencaICMS_Infep] NUMERIC(18,6),
    [ValDiferencaICMS_infep] NUMERIC(18,6),
    PRIMARY KEY ([Empresa_infep], [NumNfe_infep], [Num_infep])
);
CREATE TABLE [ItensNotaFiscalEntProdutoXML] (
    [Identificador_infep] INT IDENTITY(1,1),
    [IdentificadorNFe_infep] INT,
    [CodigoProd_infep] VARCHAR(60),
    [DescrProd_infep] VARCHAR(1000),
    [NCM_infep] VARCHAR(8),
    [CFOP_infep] VARCHAR(7),
    [Unid_infep] VARCHAR(5),
    [Qtde_infep] NUMERIC(18,6),
    [ValUnit_infep] NUMERIC(18,6),
    [ValTotProd_infep] NUMERIC(18,6),
    [CST_infep] VARCHAR(3),
    [CodigoEAN_infep] VARCHAR(20),
    [ValBaseICMS_Infep] NUMERIC(18,6),
    [PorcICMS_Infep] NUMERIC(18,6),
    [ValICMS_infep] NUMERIC(18,6),
    [ValBaseIPI_infep] NUMERIC(18,6),
    [PorcIPI_Infep] NUMERIC(18,6),
    [ValIPI_infep] NUMERIC(18,6),
    PRIMARY KEY ([Identificador_infep])
);
CREATE TABLE [ItensNotaFiscalEntServicoXML] (
    [Identificador_infes] INT IDENTITY(1,1),
    [IdentificadorNFe_infes] INT,
    [DescrServ_infep] VARCHAR(1000),
    [Qtde_infep] NUMERIC(18,6),
    [ValUnit_infep] NUMERIC(18,6),
    [ValTotServ_infep] NUMERIC(18,6),
    PRIMARY KEY ([Identificador_infes])
);
CREATE TABLE [ItensOrdemCompra] (
    [Empresa_Ioc] SMALLINT,
    [Obra_Ioc] VARCHAR(5),
    [NumeroOC_Ioc] INT,
    [Item_Ioc] INT,
    [CodInsumo_Ioc] VARCHAR(10),
    [Unidade_Ioc] VARCHAR(5),
    [Qtde_Ioc] NUMERIC(18,6),
    [Preco_Ioc] NUMERIC(18,6),
    [Cotacao_Ioc] INT,
    [ObsInsumo_Ioc] NTEXT,
    [QtdeTrans_Ioc] NUMERIC(18,6),
    [QtdeAMais_Ioc] NUMERIC(18,6),
    [ValorIpi_Ioc] NUMERIC(18,6),
    [PorcIpi_Ioc] NUMERIC(8,6),
    [PorcIcms_Ioc] NUMERIC(8,6),
    [ValorIcms_Ioc] NUMERIC(18,6),
    PRIMARY KEY ([CodInsumo_Ioc], [Empresa_Ioc], [Item_Ioc], [NumeroOC_Ioc], [Obra_Ioc])
);
CREATE TABLE [ItensOrdemCompraHist] (
    [Empresa_IocH] SMALLINT,
    [Obra_IocH] VARCHAR(5),
    [NumeroOC_IocH] INT,
    [Item_IocH] INT,
    [CodInsumo_IocH] VARCHAR(10),
    [Num_IocH] TINYINT,
    [Preco_IocH] NUMERIC(18,6),
    [UsrCad_IocH] VARCHAR(8),
    [DataCad_IocH] DATETIME,
    PRIMARY KEY ([CodInsumo_IocH], [Empresa_IocH], [Item_IocH], [NumeroOC_IocH], [Num_IocH], [Obra_IocH])
);
CREATE TABLE [ItensPreAcompEntrega] (
    [Num_ipae] INT IDENTITY(1,1),
    [NumPae_ipae] INT,
    [CodItemProc_ipae] VARCHAR(10),
    [QtdeProc_ipae] NUMERIC(18,6),
    [ValUnitProc_ipae] NUMERIC(18,6),
    PRIMARY KEY ([Num_ipae])
);
CREATE TABLE [ItensProcEstorno] (
    [CodInsProc_Item] VARCHAR(10),
    [NumProc_Item] INT,
    [Empresa_item] SMALLINT,
    [ObraProc_Item] VARCHAR(5),
    [QtdeProc_Item] NUMERIC(18,6),
    [ValUnitProc_Item] NUMERIC(18,6),
    [ValDiferenca_Item] NUMERIC(18,6),
    [SubTotal_Item] NUMERIC(18,2),
    [UnidProc_Item] VARCHAR(5),
    [Total_Item] NUMERIC(18,2),
    [CategMovFin_Item] VARCHAR(5),
    PRIMARY KEY ([CodInsProc_Item], [Empresa_item], [NumProc_Item], [ObraProc_Item])
);
CREATE TABLE [ItensProcIntegracao] (
    [Empresa_item] SMALLINT,
    [NumProc_item] INT,
    [ObraProc_item] VARCHAR(5),
    [CodInsProc_item] VARCHAR(10),
    [QtdeProc_item] NUMERIC(18,6),
    [ValUnitProc_item] NUMERIC(18,6),
    [SubTotal_item] NUMERIC(18,6),
    [CategMovFin_item] VARCHAR(5),
    PRIMARY KEY ([CodInsProc_item], [Empresa_item], [NumProc_item], [ObraProc_item])
);
CREATE TABLE [ItensReajcontratoHist] (
    [Empresa_itemHist] SMALLINT,
    [Contrato_itemHist] INT,
    [NumHist_itemHist] INT,
    [CodReaj_itemHist] SMALLINT,
    [DtBase_itemHist] DATETIME,
    [Indice_itemHist] VARCHAR(5),
    PRIMARY KEY ([CodReaj_itemHist], [Contrato_itemHist], [DtBase_itemHist], [Empresa_itemHist], [NumHist_itemHist])
);
CREATE TABLE [ItensReaproveitamentoCompra] (
    [Empresa_irc] SMALLINT,
    [Obra_irc] VARCHAR(5),
    [Cotacao_irc] INT,
    [NumSimulacao_irc] SMALLINT,
    [CodInsumo_irc] VARCHAR(10),
    [CodFornecedor_irc] INT,
    [Condicao_irc] TINYINT,
    [NumPedido_irc] INT,
    [ItemPed_irc] SMALLINT,
    [TipoReaprov_irc] TINYINT,
    [NumPedidoOrigem_irc] INT,
    PRIMARY KEY ([CodFornecedor_irc], [CodInsumo_irc], [Condicao_irc], [Cotacao_irc], [Empresa_irc], [ItemPed_irc], [NumPedido_irc], [NumSimulacao_irc], [Obra_irc])
);
CREATE TABLE [ItensReaproveitamentoOC] (
    [Empresa_iroc] SMALLINT,
    [Obra_iroc] VARCHAR(5),
    [NumeroOC_iroc] INT,
    [ItemOc_iroc] INT,
    [CodInsumo_iroc] VARCHAR(10),
    [NumPedido_iroc] INT,
    [ItemPed_iroc] SMALLINT,
    [NumPedidoOrigem_iroc] INT,
    PRIMARY KEY ([CodInsumo_iroc], [Empresa_iroc], [ItemOc_iroc], [ItemPed_iroc], [NumeroOC_iroc], [NumPedido_iroc], [Obra_iroc])
);
CREATE TABLE [ItensRecebidas] (
    [Empresa_itr] SMALLINT,
    [NumVend_Itr] INT,
    [Obra_Itr] VARCHAR(5),
    [Produto_Itr] INT,
    [CodPerson_Itr] INT,
    [PrecoProc_Itr] NUMERIC(18,6),
    [Qtde_Itr] NUMERIC(18,6),
    [Contrato_Itr] INT,
    [Item_Itr] VARCHAR(50),
    [ValComissaoDir_itr] NUMERIC(18,6),
    [PorcentComissao_itr] NUMERIC(18,6),
    [PorcentItem_itr] NUMERIC(18,15),
    [UnicoItemDimob_itr] TINYINT,
    PRIMARY KEY ([CodPerson_Itr], [Empresa_itr], [NumVend_Itr], [Obra_Itr], [Produto_Itr])
);
CREATE TABLE [ItensRequisicoes] (
    [Empresa_ireq] SMALLINT,
    [NumRequisicao_ireq] INT,
    [NumItem_ireq] INT,
    [Ins_ireq] VARCHAR(10),
    [NumProc_ireq] INT,
    [NumOC_ireq] INT,
    [NumCot_ireq] INT,
    [Qtde_ireq] NUMERIC(18,6),
    [ValPreco_ireq] NUMERIC(18,6),
    [NumEst_ireq] INT,
    [Status_ireq] TINYINT,
    [NumMnt_ireq] INT,
    [NumPat_ireq] INT,
    [NumItemMnt_ireq] INT,
    [MESPL_IREQ] DATETIME,
    PRIMARY KEY ([Empresa_ireq], [NumItem_ireq], [NumRequisicao_ireq])
);
CREATE TABLE [ItensRevisaoGeral] (
    [Codigo_ItemRevGer] INT,
    [CodRevGer_ItemRevGer] INT,
    [CodIns_ItemRevGer] VARCHAR(10),
    [Quantidade_ItemRevGer] INT,
    [CodUn_ItemRevGer] VARCHAR(5),
    [Tarefa_ItemRevGer] TINYINT,
    [CodSubGrPat_ItemRevGer] INT,
    [DataAlt_ItemRevGer] DATETIME,
    [UsrAlt_ItemRevGer] VARCHAR(8),
    PRIMARY KEY ([Codigo_ItemRevGer], [CodRevGer_ItemRevGer])
);
CREATE TABLE [ItensRevisaoPatrimonio] (
    [NumPat_ItensRevPat] INT,
    [CodRevGer_ItensRevPat] INT,
    [CodIns_ItensRevPat] VARCHAR(10),
    [Quantidade_ItensRevPat] INT,
    [CodUn_ItensRevPat] VARCHAR(5),
    [Tarefa_ItensRevPat] TINYINT,
    [CodSubGrPat_ItensRevPat] INT,
    [DataAlt_ItensRevPat] DATETIME,
    [UsrAlt_ItensRevPat] VARCHAR(8),
    [NumSeq_ItensRevPat] INT,
    PRIMARY KEY ([CodRevGer_ItensRevPat], [NumPat_ItensRevPat], [NumSeq_ItensRevPat])
);
CREATE TABLE [ItensRevisaoProgramada] (
    [CodRevProg_ItensRevProg] INT,
    [NumPat_ItensRevProg] INT,
    [NumRevProg_ItensRevProg] INT,
    [NumSeq_ItensRevProg] INT,
    [CodIns_ItensRevProg] VARCHAR(10),
    [Quantidade_ItensRevProg] NUMERIC(18,6),
    [CodUn_ItensRevProg] VARCHAR(5),
    [ValorUnit_ItensRevProg] NUMERIC(18,6),
    [Tarefa_ItensRevProg] TINYINT,
    [Origem_ItensRevProg] TINYINT,
    [CodSubGrPat_ItensRevProg] INT,
    [DataAlt_ItensRevProg] DATETIME,
    [UsrAlt_ItensRevProg] VARCHAR(8),
    PRIMARY KEY ([CodRevProg_ItensRevProg], [NumPat_ItensRevProg], [NumRevProg_ItensRevProg], [NumSeq_ItensRevProg])
);
CREATE TABLE [ItensSimulados] (
    [Empresa_sim] SMALLINT,
    [Cotacao_sim] INT,
    [NumSimu_sim] SMALLINT,
    [CodIns_Sim] VARCHAR(10),
    [CodForn_Sim] INT,
    [Condicao_Sim] TINYINT,
    [QtdeSimu_Sim] NUMERIC(18,6),
    [Aprovado_Sim] TINYINT,
    [Preco_Sim] NUMERIC(18,6),
    [Ipi_Sim] NUMERIC(18,6),
    [Contrato_sim] INT,
    [NumAditivo_sim] INT,
    [Anexos_Sim] TINYINT,
    PRIMARY KEY ([CodForn_Sim], [CodIns_Sim], [Condicao_Sim], [Cotacao_sim], [Empresa_sim], [NumSimu_sim])
);
CREATE TABLE [ItensSimuladosConf] (
    [Empresa_Simc] SMALLINT,
    [Obra_Simc] VARCHAR(5),
    [Cotacao_simc] INT,
    [NumSimu_Simc] SMALLINT,
    [CodIns_Simc] VARCHAR(10),
    [CodForn_Simc] INT,
    [Condicao_Simc] TINYINT,
    [QtdeSimu_Simc] NUMERIC(18,6),
    [Aprovado_Simc] TINYINT,
    [Preco_Simc] NUMERIC(18,6),
    [Ipi_Simc] NUMERIC(18,6),
    [ObraFisc_Simc] VARCHAR(5),
    [Status_simc] TINYINT,
    PRIMARY KEY ([CodForn_Simc], [CodIns_Simc], [Condicao_Simc], [Cotacao_simc], [Empresa_Simc], [NumSimu_Simc], [Obra_Simc])
);
CREATE TABLE [ItensSimuladosConfServ] (
    [Empresa_SimcServ] SMALLINT,
    [Obra_SimcServ] VARCHAR(5),
    [Cotacao_SimcServ] INT,
    [NumSimu_SimcServ] SMALLINT,
    [Serv_SimcServ] VARCHAR(10),
    [CodForn_SimcServ] INT,
    [QtdeSimu_SimcServ] NUMERIC(18,6),
    [Aprovado_SimcServ] TINYINT,
    [Preco_SimcServ] NUMERIC(18,6),
    [Status_SimcServ] TINYINT,
    [Condicao_SimcServ] TINYINT,
    PRIMARY KEY ([CodForn_SimcServ], [Condicao_SimcServ], [Cotacao_SimcServ], [Empresa_SimcServ], [NumSimu_SimcServ], [Obra_SimcServ], [Serv_SimcServ])
);
CREATE TABLE [ItensSimuladosServ] (
    [Empresa_SimServ] SMALLINT,
    [Cotacao_SimServ] INT,
    [NumSimu_SimServ] SMALLINT,
    [Serv_SimServ] VARCHAR(10),
    [CodForn_SimServ] INT,
    [QtdeSimu_SimServ] NUMERIC(18,6),
    [Aprovado_SimServ] TINYINT,
    [Preco_SimServ] NUMERIC(18,6),
    [Contrato_simServ] INT,
    [NumAditivo_simServ] INT,
    [Condicao_SimServ] TINYINT,
    PRIMARY KEY ([CodForn_SimServ], [Condicao_SimServ], [Cotacao_SimServ], [Empresa_SimServ], [NumSimu_SimServ], [Serv_SimServ])
);
CREATE TABLE [ItensSolicitacaoAprovacaoPlanejamento] (
    [Num_isap] INT IDENTITY(1,1),
    [Empresa_isap] SMALLINT,
    [Obra_isap] VARCHAR(5),
    [PLMes_isap] DATETIME,
    [Ins_isap] VARCHAR(10),
    [Item_isap] VARCHAR(50),
    [Comp_isap] VARCHAR(10),
    [Prod_isap] INT,
    [Contrato_isap] INT,
    [NumSap_isap] INT,
    [Observacao_isap] VARCHAR(800),
    [TotalPlanejado_isap] NUMERIC(18,6),
    [SaldoPlanejado_isap] NUMERIC(18,6),
    [ValorSolicitado_isap] NUMERIC(18,6),
    [ValorAprovado_isap] NUMERIC(18,6),
    [QdadeAnterior_isap] NUMERIC(18,6),
    [QdadeSolicitada_isap] NUMERIC(18,6),
    [QdadeAprovada_isap] NUMERIC(18,6),
    [CoefAnterior_isap] NUMERIC(27,15),
    [CoefSolicitado_isap] NUMERIC(27,15),
    [CoefAprovado_isap] NUMERIC(27,15),
    [PrecoAnterior_isap] NUMERIC(27,15),
    [PrecoSolicitado_isap] NUMERIC(27,15),
    [PrecoAprovado_isap] NUMERIC(27,15),
    [ReajusteSolicitacao_isap] BIT,
    [Anexo_isap] TINYINT,
    [SelecaoAprovacao_isap] TINYINT,
    PRIMARY KEY ([Num_isap])
);
CREATE TABLE [ItensVenda] (
    [Empresa_itv] SMALLINT,
    [NumVend_Itv] INT,
    [Obra_Itv] VARCHAR(5),
    [Produto_Itv] INT,
    [CodPerson_Itv] INT,
    [PrecoProc_Itv] NUMERIC(18,6),
    [Qtde_Itv] NUMERIC(18,6),
    [Contrato_Itv] INT,
    [Item_Itv] VARCHAR(50),
    [ValComissaoDir_Itv] NUMERIC(18,6),
    [PorcentComissao_itv] NUMERIC(18,6),
    [PorcentItem_itv] NUMERIC(18,15),
    [UnicoItemDimob_itv] TINYINT,
    PRIMARY KEY ([CodPerson_Itv], [Empresa_itv], [NumVend_Itv], [Obra_Itv], [Produto_Itv])
);
CREATE TABLE [Itens_Proc] (
    [Empresa_item] SMALLINT,
    [NumProc_Item] INT,
    [ObraProc_Item] VARCHAR(5),
    [CodInsProc_Item] VARCHAR(10),
    [NumCotProc_Item] INT,
    [QtdeProc_Item] NUMERIC(18,6),
    [ValUnitProc_Item] NUMERIC(18,6),
    [CapInsProc_Item] VARCHAR(30),
    [UnidProc_Item] VARCHAR(5),
    [ValDiferenca_Item] NUMERIC(18,6),
    [SubTotal_Item] NUMERIC(18,2),
    [Total_Item] NUMERIC(18,2),
    [ItemContProc_Item] SMALLINT,
    [CategMovFin_Item] VARCHAR(5),
    PRIMARY KEY ([CodInsProc_Item], [Empresa_item], [NumProc_Item], [ObraProc_Item])
);
CREATE TABLE [JornadaTrabalho] (
    [NumJorn_JorTr] INT IDENTITY(1,1),
    [Desc_JorTr] VARCHAR(100),
    [TipoJornada_JorTr] TINYINT,
    [DescTipoJornada_JorTr] VARCHAR(100),
    [EntraJornada_JorTr] INT,
    [SaidaJornada_JorTr] INT,
    [DurJornadaHor_JorTr] INT,
    [VariacaoEntrada_JorTr] INT,
    [VariacaoSaida_JorTr] INT,
    [DurJornadaMin_JorTr] INT,
    [TipoIntervalo_JorTr] TINYINT,
    [InicioIntervalo_JorTr] INT,
    [TerminoIntervalo_JorTr] INT,
    [DurIntervaloHor_JorTr] INT,
    [DurIntervaloMin_JorTr] INT,
    [DataAlt_JorTr] DATETIME,
    [UsrAlt_JorTr] VARCHAR(8),
    [PerHorFlexivel_JorTr] TINYINT,
    PRIMARY KEY ([NumJorn_JorTr])
);
CREATE TABLE [JornadaTrabalhoEmp] (
    [NumJorn_JorTrEmp] INT,
    [CodEmp_JorTrEmp] SMALLINT,
    [Desc_JorTrEmp] VARCHAR(100),
    [TipoJornada_JorTrEmp] TINYINT,
    [DescTipoJornada_JorTrEmp] VARCHAR(100),
    [EntraJornada_JorTrEmp] INT,
    [SaidaJornada_JorTrEmp] INT,
    [DurJornadaHor_JorTrEmp] INT,
    [VariacaoEntrada_JorTrEmp] INT,
    [VariacaoSaida_JorTrEmp] INT,
    [DurJornadaMin_JorTrEmp] INT,
    [TipoIntervalo_JorTrEmp] TINYINT,
    [InicioIntervalo_JorTrEmp] INT,
    [TerminoIntervalo_JorTrEmp] INT,
    [DurIntervaloHor_JorTrEmp] INT,
    [DurIntervaloMin_JorTrEmp] INT,
    [DataAlt_JorTrEmp] DATETIME,
    [UsrAlt_JorTrEmp] VARCHAR(8),
    [PerHorFlexivel_JorTrEmp] TINYINT,
    [DataInicio_JorTrEmp] DATETIME,
    [DataTermino_JorTrEmp] DATETIME,
    PRIMARY KEY ([CodEmp_JorTrEmp], [NumJorn_JorTrEmp])
);
CREATE TABLE [JustificativaAprovacao] (
    [Num_JusAp] INT IDENTITY(1,1),
    [NumJustificativaPadrao_JusAp] INT,
    [UsuarioCad_JusAp] VARCHAR(8),
    [Justificativa_JusAP] VARCHAR(250),
    [DataCad_JustAp] DATETIME,
    [TipoJus_JusAP] TINYINT,
    PRIMARY KEY ([Num_JusAp])
);
CREATE TABLE [JustificativaReqCompFatDireto] (
    [Num_jrfd] INT IDENTITY(1,1),
    [Empresa_jrfd] SMALLINT,
    [Obra_jrfd] VARCHAR(5),
    [NumPed_jrfd] INT,
    [NumReq_jrfd] INT,
    [TipoJus_jrfd] TINYINT,
    [NumJusPadrao_jrfd] INT,
    [Justificativa_jrfd] VARCHAR(250),
    [DataCad_jrfd] DATETIME,
    [UrsCad_jrfd] VARCHAR(8),
    PRIMARY KEY ([Num_jrfd])
);
CREATE TABLE [JustificativasPadrao] (
    [Num_jp] INT IDENTITY(1,1),
    [Descricao_jp] VARCHAR(250),
    [Anexo_jp] TINYINT,
    [AtivoInativo_jp] BIT,
    [Tipo_jp] TINYINT,
    PRIMARY KEY ([Num_jp])
);
CREATE TABLE [LancFiscal] (
    [Num_lf] BIGINT,
    [Empresa_lf] SMALLINT,
    [Data_lf] DATETIME,
    [Valor_lf] NUMERIC(18,6),
    [Usr_lf] VARCHAR(8),
    [Conta_lf] VARCHAR(25),
    [Acao_lf] VARCHAR(1),
    [Obs_lf] VARCHAR(500),
    [Doc_lf] VARCHAR(50),
    [Tipo_lf] TINYINT,
    [Obra_lf] VARCHAR(5),
    [MesFisc_lf] DATETIME,
    [NumCheque_lf] VARCHAR(50),
    [TipoProc_lf] VARCHAR(2),
    [CategMovFin_Lf] VARCHAR(5),
    [NumSeq_lf] NUMERIC(18,0),
    [IDLanc_lf] VARCHAR(150),
    [ContaCPartida_lf] VARCHAR(25),
    [Ano_lf] SMALLINT,
    [Historico_lf] VARCHAR(500),
    [NumMsc_lf] SMALLINT,
    [EmpresaInvestida_lf] SMALLINT,
    [DataCad_lf] DATETIME,
    PRIMARY KEY ([Empresa_lf], [Num_lf])
);
CREATE TABLE [LancRendimentoLojista] (
    [Obra_lrj] VARCHAR(5),
    [Empresa_lrj] SMALLINT,
    [NumVend_lrj] INT,
    [DataLanc_lrj] DATETIME,
    [ValLojista_lrj] NUMERIC(18,6),
    [ValAferido_lrj] NUMERIC(18,6),
    [Status_lrj] TINYINT,
    [UsrAprov_lrj] VARCHAR(8),
    [DataAprov_lrj] DATETIME,
    [ObsAbono_lrj] VARCHAR(100),
    [UsrCad_lrj] VARCHAR(8),
    [DataCad_lrj] DATETIME,
    [Anexos_lrj] TINYINT,
    PRIMARY KEY ([DataLanc_lrj], [Empresa_lrj], [NumVend_lrj], [Obra_lrj])
);
CREATE TABLE [LancSocietario] (
    [Num_ls] BIGINT,
    [Empresa_ls] SMALLINT,
    [Data_ls] DATETIME,
    [ValLanc_ls] NUMERIC(18,6),
    [UsrCad_ls] VARCHAR(8),
    [Conta_ls] VARCHAR(25),
    [Acao_ls] VARCHAR(1),
    [Obs_ls] VARCHAR(500),
    [Tipo_ls] TINYINT,
    [Obra_ls] VARCHAR(5),
    [MesFisc_ls] DATETIME,
    [TipoProc_ls] VARCHAR(2),
    [NumSeq_ls] NUMERIC(18,0),
    [IDLanc_ls] VARCHAR(150),
    [ContaCPartida_ls] VARCHAR(25),
    [Ano_ls] SMALLINT,
    [Historico_ls] VARCHAR(500),
    [NumMsc_ls] SMALLINT,
    [EmpresaInvestida_ls] SMALLINT,
    [DataCad_ls] DATETIME,
    PRIMARY KEY ([Empresa_ls], [Num_ls])
);
CREATE TABLE [LayoutPersonalizacao] (
    [Empresa_lyp] SMALLINT,
    [NumProd_lyp] INT,
    [Campo_lyp] VARCHAR(64),
    [Tipo_Lyp] TINYINT,
    [Desc_Lyp] VARCHAR(15),
    [Ordem_lyp] SMALLINT,
    PRIMARY KEY ([Campo_lyp], [Empresa_lyp], [NumProd_lyp], [Tipo_Lyp])
);
CREATE TABLE [LayoutTelaDesktop] (
    [Usuario_ltd] VARCHAR(8),
    [FormularioPai_ltd] VARCHAR(300),
    [Formulario_ltd] VARCHAR(300),
    [Controle_ltd] VARCHAR(200),
    [Altura_ltd] INT,
    [Largura_ltd] INT
);
CREATE TABLE [LeadTimeUF] (
    [Num_leaduf] INT IDENTITY(1,1),
    [CodNacaoUF_leaduf] VARCHAR(5),
    [DescUF_leaduf] VARCHAR(5),
    [Tipo_leaduf] TINYINT,
    [QtdeDias_leaduf] INT,
    [UsuarioAlt_leaduf] VARCHAR(8),
    [DataAlt_leaduf] DATETIME,
    [Anexo_leaduf] TINYINT,
    PRIMARY KEY ([Num_leaduf])
);
CREATE TABLE [Legislacao] (
    [Codigo_Leg] VARCHAR(20),
    [TipoLeg_Leg] TINYINT,
    [Descricao_Leg] VARCHAR(100),
    [Observacao_Leg] VARCHAR(500),
    [Obrigatorio_Leg] BIT,
    [UsrAlt_Leg] VARCHAR(8),
    [DataAlt_Leg] DATETIME,
    [AtInat_Leg] TINYINT,
    [NumTipoLeg_Leg] SMALLINT,
    [CodCadDoc_Leg] INT,
    PRIMARY KEY ([Codigo_Leg])
);
CREATE TABLE [LegislacaoTerreno] (
    [CodTerr_LegTerr] VARCHAR(20),
    [CodLeg_LegTerr] VARCHAR(20),
    [Observacao_LegTerr] VARCHAR(500),
    [VersaoDoc_LegTerr] VARCHAR(10),
    [UsrAlt_LegTerr] VARCHAR(8),
    [DataAlt_LegTerr] DATETIME,
    [NumReviDoc_LegTerr] INT,
    [CodCadDoc_LegTerr] INT,
    PRIMARY KEY ([CodLeg_LegTerr], [CodTerr_LegTerr])
);
CREATE TABLE [LicFunc] (
    [NumCapRH_LF] INT,
    [Num_LF] SMALLINT,
    [DataIni_LF] DATETIME,
    [DataRet_LF] DATETIME,
    [TipoAcidente_LF] TINYINT,
    [Observacao_LF] VARCHAR(255),
    [NumCat_LF] INT,
    [QtdeDiasAfast_LF] INT,
    [CodCID_LF] VARCHAR(5),
    [CRM_LF] VARCHAR(20),
    [UFCRM_LF] VARCHAR(5),
    [TipoCesSind_LF] TINYINT,
    [CnpjCesSind_LF] VARCHAR(14),
    [InfOnusRemun_LF] TINYINT,
    [IndEfRetroativo_LF] BIT,
    [InicioEstab_LF] DATETIME,
    [TerminoEstab_LF] DATETIME,
    [DataAltMot_LF] DATETIME,
    [DataAlt_LF] DATETIME,
    [UsrAlt_LF] VARCHAR(8),
    [DataAnoAqFer_LF] DATETIME,
    [NumFer_LF] SMALLINT,
    [NumMot_LF] INT,
    [OrigemAlteracao_LF] TINYINT,
    [NumProcesso_LF] INT,
    [NumCapRhAnt_LF] INT,
    [NumAnt_LF] SMALLINT,
    [NumMotAnt_LF] INT,
    [QtdeDiasEmpresa_LF] INT,
    [ProrrogaLicMaternidade_Lf] BIT,
    PRIMARY KEY ([NumCapRH_LF], [NumMot_LF], [Num_LF])
);
CREATE TABLE [LicFuncPerdaAqFerias] (
    [NumCapRH_LfPAqF] INT,
    [NumLF_LfPAqF] SMALLINT,
    [NumMot_LfPAqF] INT,
    [DataAnoAq_LfPAqF] DATETIME,
    [DtBaseFeriasAnt_LfPAqF] DATETIME,
    [DataCad_LfPAqF] DATETIME,
    [UsrCad_LfPAqF] VARCHAR(8),
    PRIMARY KEY ([DataAnoAq_LfPAqF], [NumCapRH_LfPAqF], [NumLF_LfPAqF], [NumMot_LfPAqF])
);
CREATE TABLE [ListaPrecoReferForn] (
    [NumLista_lprf] INT,
    [CodForn_lprf] INT,
    [Email_lprf] VARCHAR(400),
    [UsrAlt_lprf] VARCHAR(8),
    [DataAlt_lprf] DATETIME,
    [Status_lprf] TINYINT,
    [ValorMinPedFOB_lprf] NUMERIC(18,6),
    [ValorMinPedCIF_lprf] NUMERIC(18,6),
    [DataInicio_lprf] DATETIME,
    [DataTermino_lprf] DATETIME,
    [Contato_lprf] VARCHAR(100),
    [FoneContato_lprf] VARCHAR(11),
    PRIMARY KEY ([CodForn_lprf], [NumLista_lprf])
);
CREATE TABLE [ListaPrecoReferencia] (
    [NumLista_lpr] INT IDENTITY(1,1),
    [Descricao_lpr] VARCHAR(500),
    [CondPgto_lpr] VARCHAR(500),
    [Status_lpr] TINYINT,
    [DataVal_lpr] DATETIME,
    [DataAlt_lpr] DATETIME,
    [UrsAlt_lpr] VARCHAR(8),
    [Anexos_lpr] TINYINT,
    [Objeto_lpr] VARCHAR(150),
    [Tipo_lpr] TINYINT,
    [UFEntrega_lpr] VARCHAR(5),
    [CodServFrete_lpr] VARCHAR(10),
    [ControlaEst_lpr] TINYINT,
    [AcompEntrega_lpr] TINYINT,
    [RegraDiasPgto_lpr] TINYINT,
    [DiasPagamento_lpr] SMALLINT,
    [TextoEmail_lpr] VARCHAR(500),
    [AtualizarPrecoMeta_lpr] TINYINT,
    PRIMARY KEY ([NumLista_lpr])
);
CREATE TABLE [ListaPrecoReferenciaInfoObrigatorias] (
    [NumLista_lprio] INT,
    [Campo_lprio] VARCHAR(50),
    [Tabela_lprio] VARCHAR(50),
    [UsrCad_lprio] VARCHAR(8),
    [DataCad_lprio] DATETIME,
    [Descricao_lprio] VARCHAR(200),
    PRIMARY KEY ([Campo_lprio], [NumLista_lprio], [Tabela_lprio])
);
CREATE TABLE [ListaPrecoReferenciaObrasExcluidas] (
    [NumLista_lproe] INT,
    [Empresa_lproe] SMALLINT,
    [Obra_lproe] VARCHAR(5),
    [UsrCad_lproe] VARCHAR(8),
    [DataCad_lproe] DATETIME,
    PRIMARY KEY ([Empresa_lproe], [NumLista_lproe], [Obra_lproe])
);
CREATE TABLE [LocalArmazenamento] (
    [Cod_LocArm] VARCHAR(10),
    [Descricao_LocArm] VARCHAR(100),
    [AtInat_LocArm] TINYINT,
    [Anexos_LocArm] TINYINT,
    [UsrAlt_LocArm] VARCHAR(8),
    [DataAlt_LocArm] DATETIME,
    PRIMARY KEY ([Cod_LocArm])
);
CREATE TABLE [LocalArquivoBancario] (
    [NumLocArqBancario_clab] INT IDENTITY(1,1),
    [Descr_clab] VARCHAR(100),
    [TipoArq_clab] TINYINT,
    [NomeArquivo_clab] VARCHAR(100),
    [CaminhoRemessa_clab] VARCHAR(256),
    [CaminhoRetorno_clab] VARCHAR(256),
    [UsrCad_clab] VARCHAR(8),
    [DataCad_clab] DATETIME,
    [UtilizarPadraoBanco_clab] BIT,
    PRIMARY KEY ([NumLocArqBancario_clab])
);
CREATE TABLE [LocalAtendimento] (
    [Num_Lca] SMALLINT,
    [Descr_Lca] VARCHAR(150),
    [DataCad_Lca] DATETIME,
    [AtInat_Lca] TINYINT,
    [UsrCad_Lca] VARCHAR(8),
    PRIMARY KEY ([Num_Lca])
);
CREATE TABLE [LocalAtendimentoFila] (
    [Num_std] INT,
    [DataCad_std] DATETIME,
    [Descr_std] VARCHAR(150),
    [UsrCad_std] VARCHAR(8),
    [AtInat_std] BIT,
    [NumLca_std] SMALLINT,
    PRIMARY KEY ([DataCad_std], [Num_std])
);
CREATE TABLE [LocalAtendimentoFilaCorretor] (
    [NumStd_sfc] INT,
    [DataCadStd_sfc] DATETIME,
    [CodPes_sfc] INT,
    [Ordem_sfc] SMALLINT,
    [Status_sfc] TINYINT,
    [NumPptAtend_sfc] INT,
    [HoraIni_sfc] DATETIME,
    PRIMARY KEY ([CodPes_sfc], [DataCadStd_sfc], [NumStd_sfc])
);
CREATE TABLE [LocalInsEstoque] (
    [Empresa_LocEst] SMALLINT,
    [Obra_LocEst] VARCHAR(5),
    [CodIns_LocEst] VARCHAR(10),
    [CodLocArm_LocEst] VARCHAR(10),
    [NumEst_LocEst] INT,
    [CodUn_LocEst] VARCHAR(5),
    [QtdeEst_LocEst] NUMERIC(18,6),
    [UsrAlt_LocEst] VARCHAR(8),
    [DataAlt_LocEst] DATETIME,
    PRIMARY KEY ([CodIns_LocEst], [CodLocArm_LocEst], [CodUn_LocEst], [Empresa_LocEst], [NumEst_LocEst], [Obra_LocEst])
);
CREATE TABLE [LogBairro] (
    [NumBrr_logBrr] INT,
    [NumLogr_logBrr] INT,
    [CodigoDNE_logBrr] INT,
    PRIMARY KEY ([NumBrr_logBrr], [NumLogr_logBrr])
);
CREATE TABLE [LogInconsistencia] (
    [NumInc_logi] INT,
    [NativoInc_logi] INT,
    [Origem_logi] VARCHAR(100),
    [UsrCad_logi] VARCHAR(8),
    [DataCad_logi] DATETIME,
    [Descr_logi] VARCHAR(500),
    [Atividade_logi] VARCHAR(255),
    [Objeto_logi] VARCHAR(50),
    [Computador_logi] VARCHAR(50),
    [SistemaOper_logi] VARCHAR(150),
    [ChaveRegAtual_logi] VARCHAR(3000),
    [Modulo_logi] VARCHAR(50),
    [NumVer_logi] VARCHAR(50),
    [SqlServer_logi] VARCHAR(255),
    [BancoTipoProducao_logi] BIT
);
CREATE TABLE [LogMotivoReconhecimentoJurosObra] (
    [CodMotivo_lmr] SMALLINT,
    [DescMotivo_lmr] VARCHAR(100),
    PRIMARY KEY ([CodMotivo_lmr])
);
CREATE TABLE [LogPermissao] (
    [Num_LogPerm] INT,
    [Atrib_LogPerm] TINYINT,
    [UsrCad_LogPerm] VARCHAR(8),
    [DataCad_LogPerm] DATETIME,
    [Empresa_LogPerm] SMALLINT,
    [Obra_LogPerm] VARCHAR(5),
    [Prog_LogPerm] VARCHAR(30),
    [UsrPerm_LogPerm] VARCHAR(8),
    [Grupo_LogPerm] VARCHAR(5),
    PRIMARY KEY ([Num_LogPerm])
);
CREATE TABLE [LogQtdeLicencasUso] (
    [Num_loglu] INT,
    [NumLicencaUso_Loglu] INT,
    [DataCad_Loglu] DATETIME,
    PRIMARY KEY ([Num_loglu])
);
CREATE TABLE [LogReconhecimentoControleFinanceiro] (
    [Num_lrcf] BIGINT IDENTITY(1,1),
    [EmpresaEs_lrcf] SMALLINT,
    [BancoEs_lrcf] SMALLINT,
    [ContaEs_lrcf] VARCHAR(20),
    [NumEs_lrcf] INT,
    [EntSaiEs_lrcf] TINYINT,
    [CodMotivo_lrcf] SMALLINT,
    [UsrCad_lrcf] VARCHAR(8),
    [DataCad_lrcf] DATETIME,
    [Obs_lrcf] NTEXT,
    PRIMARY KEY ([Num_lrcf])
);
CREATE TABLE [LogReconhecimentoJurosObra] (
    [Num_lrjo] BIGINT IDENTITY(1,1),
    [CodMotivo_lrjo] SMALLINT,
    [NumRjo_lrjo] BIGINT,
    [UsrCad_lrjo] VARCHAR(8),
    [DataCad_lrjo] DATETIME,
    PRIMARY KEY ([Num_lrjo])
);
CREATE TABLE [LogSql] (
    [Num_LogSQL] INT IDENTITY(1,1),
    [NumModulo_LogSQL] TINYINT,
    [UsuarioUAU_LogSQL] VARCHAR(8),
    [DataHora_LogSQL] DATETIME,
    [ExecutouSucesso_LogSQL] BIT,
    [Assincrono_LogSQL] BIT,
    [Duracao_LogSQL] NUMERIC(18,2),
    [SQL_LogSQL] NTEXT,
    [Origem_LogSQL] VARCHAR(100),
    PRIMARY KEY ([Num_LogSQL])
);
CREATE TABLE [LogUAUApi] (
    [Id_luapi] INT IDENTITY(1,1),
    [Log_luapi] TEXT,
    PRIMARY KEY ([Id_luapi])
);
CREATE TABLE [LogUsoSistema] (
    [Modulo_lus] VARCHAR(50),
    [Usuario_lus] VARCHAR(8),
    [Data_lus] DATETIME,
    [Telarecurso_lus] VARCHAR(300),
    [Detalhe_lus] VARCHAR(300),
    [Qtdeuso_lus] SMALLINT,
    [BancoTipoProducao_lus] BIT
);
CREATE TABLE [Logradouro] (
    [Num_logr] INT,
    [Desc_Logr] VARCHAR(100),
    [CEP_Logr] VARCHAR(8),
    [UsrCad_logr] VARCHAR(8),
    [DataCad_logr] DATETIME,
    [AtInat_logr] BIT,
    [SiglaCaixa_logr] VARCHAR(3),
    PRIMARY KEY ([Num_logr])
);
CREATE TABLE [LotacaoTributaria] (
    [Num_LotTrib] SMALLINT,
    [EmpObr_LotTrib] SMALLINT,
    [CodObr_LotTrib] VARCHAR(5),
    [DataInicio_LotTrib] DATETIME,
    [DataTermino_LotTrib] DATETIME,
    [TipoLotacao_LotTrib] VARCHAR(2),
    [Fpas_LotTrib] SMALLINT,
    [CodTercs_LotTrib] VARCHAR(4),
    [CodTercsSusp_LotTrib] VARCHAR(4),
    [Contratante_LotTrib] INT,
    [Proprietario_LotTrib] INT,
    [DtAlteracao_LotTrib] DATETIME,
    [UsrAlt_LotTrib] VARCHAR(8),
    PRIMARY KEY ([Num_LotTrib])
);
CREATE TABLE [LoteEvento] (
    [NumLote_lotEvt] BIGINT IDENTITY(1,1),
    [DtGeracao_lotEvt] DATETIME,
    [DtEnvio_lotEvt] DATETIME,
    [DtRecepcao_lotEvt] DATETIME,
    [VerAplRec_lotEvt] VARCHAR(20),
    [ProtocoloEnvio_lotEvt] VARCHAR(40),
    [GrupoEvento_lotEvt] TINYINT,
    [TempoProcessamento_lotEvt] INT,
    [StatusEnvio_lotEvt] INT,
    [StatusProcessamento_lotEvt] INT,
    [UsrAlt_lotEvt] VARCHAR(8),
    [CnpjCpfTransmissor_lotEvt] VARCHAR(14),
    [CodEmp_lotEvt] SMALLINT,
    [XmlRetorno_lotEvt] TEXT,
    PRIMARY KEY ([NumLote_lotEvt])
);
CREATE TABLE [LoteEventoREINF] (
    [NumLote_loevtr] BIGINT IDENTITY(1,1),
    [DataGeracao_loevtr] DATETIME,
    [DataEnvio_loevtr] DATETIME,
    [DataRecepcao_loevtr] DATETIME,
    [VerAplRec_loevtr] VARCHAR(20),
    [ProtocoloEnvio_loevtr] VARCHAR(40),
    [GrupoEvento_loevtr] TINYINT,
    [TempoProcessamento_loevtr] INT,
    [StatusEnvio_loevtr] INT,
    [StatusProcessamento_loevtr] INT,
    [UsrCad_loevtr] VARCHAR(8),
    PRIMARY KEY ([NumLote_loevtr])
);
CREATE TABLE [LoteManifestoEletronico] (
    [NumLote_loevtr] INT IDENTITY(1,1),
    [DataGeracao_loevtr] DATETIME,
    [DataEnvio_loevtr] DATETIME,
    [DataRecepcao_loevtr] DATETIME,
    PRIMARY KEY ([NumLote_loevtr])
);
CREATE TABLE [LotesProducao] (
    [Num_lotprod] INT,
    [Descr_lotprod] VARCHAR(MAX),
    [DataCad_lotprod] DATETIME,
    [UsrCad_lotprod] VARCHAR(MAX),
    PRIMARY KEY ([Num_lotprod])
);
CREATE TABLE [Mail] (
    [To_mail] VARCHAR(8),
    [From_mail] VARCHAR(8),
    [Dthrsend_mail] DATETIME,
    [Dthrread_mail] DATETIME,
    [Msg_mail] NTEXT,
    [Stsend_mail] TINYINT,
    [Stread_mail] TINYINT,
    [Ass_mail] VARCHAR(255),
    [Num_mail] BIGINT IDENTITY(1,1),
    PRIMARY KEY ([Num_mail])
);
CREATE TABLE [MailTemp] (
    [To_mtmp] VARCHAR(8),
    [From_mtmp] VARCHAR(8),
    [Num_ntmp] INT IDENTITY(1,1),
    PRIMARY KEY ([Num_ntmp])
);
CREATE TABLE [ManifestoEletronicoCIOT] (
    [Num_meciot] INT IDENTITY(1,1),
    [EmpresaMe_meciot] SMALLINT,
    [NumMe_meciot] INT,
    [CodigoCIOT_meciot] VARCHAR(12),
    [TipoDocumento_meciot] TINYINT,
    [Documento_meciot] VARCHAR(14),
    PRIMARY KEY ([Num_meciot])
);
CREATE TABLE [ManifestoEletronicoCarregamento] (
    [Num_mec] INT IDENTITY(1,1),
    [EmpresaMe_mec] SMALLINT,
    [NumMe_mec] INT,
    [NumCid_mec] INT,
    PRIMARY KEY ([Num_mec])
);
CREATE TABLE [ManifestoEletronicoContratante] (
    [Num_mec] INT IDENTITY(1,1),
    [EmpresaMe_mec] SMALLINT,
    [NumMe_mec] INT,
    [CodPesContratante_mec] INT,
    PRIMARY KEY ([Num_mec])
);
CREATE TABLE [ManifestoEletronicoDocVinculados] (
    [Num_medv] INT IDENTITY(1,1),
    [NumMemd_medv] INT,
    [EmpresaNF_medv] SMALLINT,
    [NumNF_medv] INT,
    PRIMARY KEY ([Num_medv])
);
CREATE TABLE [ManifestoEletronicoMunicipDescarregamento] (
    [Num_memd] INT IDENTITY(1,1),
    [EmpresaMe_memd] SMALLINT,
    [NumMe_memd] INT,
    [NumCid_memd] INT,
    PRIMARY KEY ([Num_memd])
);
CREATE TABLE [ManifestoEletronicoPercurso] (
    [Num_mep] INT IDENTITY(1,1),
    [EmpresaMe_mep] SMALLINT,
    [NumMe_mep] INT,
    [CodNacao_mep] VARCHAR(5),
    [UF_mep] VARCHAR(5),
    PRIMARY KEY ([Num_mep])
);
CREATE TABLE [ManifestoEletronicoProdPredominante] (
    [EmpresaMe_mepp] SMALLINT,
    [NumMe_mepp] INT,
    [NumNF_mepp] INT,
    [TipoNF_mepp] TINYINT,
    [NumItem_mepp] SMALLINT,
    [TpCarga_mepp] VARCHAR(2),
    PRIMARY KEY ([EmpresaMe_mepp], [NumMe_mepp])
);
CREATE TABLE [ManifestoEletronicoValePedagio] (
    [Num_mevp] INT IDENTITY(1,1),
    [EmpresaMe_mevp] SMALLINT,
    [NumMe_mevp] INT,
    [CNPJForn_mevp] VARCHAR(14),
    [TipoDocPagador_mevp] TINYINT,
    [DocumentoPagador_mevp] VARCHAR(14),
    [NumeroComprovante_mevp] VARCHAR(20),
    [TipoValePedagio_mevp] VARCHAR(2),
    [ValorValePedagio_mevp] NUMERIC(18,2),
    PRIMARY KEY ([Num_mevp])
);
CREATE TABLE [Manutencao] (
    [Num_Mnt] INT,
    [NumPat_Mnt] INT,
    [Empresa_Mnt] SMALLINT,
    [Obra_Mnt] VARCHAR(5),
    [CodLoc_Mnt] INT,
    [UsrAprov_Mnt] VARCHAR(8),
    [DataAprov_mnt] DATETIME,
    [UsrReceb_Mnt] VARCHAR(8),
    [DataReceb_Mnt] DATETIME,
    [ObsReceb_Mnt] NTEXT,
    [UsrCad_Mnt] VARCHAR(8),
    [DataCad_Mnt] DATETIME,
    [Status_Mnt] TINYINT,
    [Obs_Mnt] NTEXT,
    [Tipo_mnt] TINYINT,
    PRIMARY KEY ([NumPat_Mnt], [Num_Mnt])
);
CREATE TABLE [MapaConfigEmpreendimento] (
    [Num_mce] BIGINT IDENTITY(1,1),
    [NumMapa_mce] INT,
    [CnsCartorio_mce] VARCHAR(6),
    [NumMatriculaImob_mce] VARCHAR(7),
    [CodUso_mce] TINYINT,
    [TipoImplantacao_mce] TINYINT,
    [RegistroIncorporacao_mce] TINYINT,
    [AverbacaoRegistro_mce] VARCHAR(255),
    [DataRegistro_mce] DATETIME,
    [UrlLocalizacao_mce] VARCHAR(255),
    [UrlSiteEmpreendimento_mce] VARCHAR(255),
    [DescEmpreendimento_mce] VARCHAR(255),
    [PatrimonioAfetacao_mce] TINYINT,
    [Averbacao_mce] VARCHAR(255),
    [DataConstPatAfetacao_mce] DATETIME,
    [EmpresaPcb_mce] SMALLINT,
    [NumPcb_mce] INT,
    [Username_mce] VARCHAR(255),
    [Password_mce] VARCHAR(255),
    [DomicilioDifJustificativa_mce] VARCHAR(255),
    [Ambiente_mce] TINYINT,
    [TotalQuadraTorre_mce] INT,
    [CodigoCedente_mce] INT,
    PRIMARY KEY ([Num_mce])
);
CREATE TABLE [MapaConfigEmpreendimentoEndereco] (
    [Num_mcee] BIGINT IDENTITY(1,1),
    [NumConfigEmp_mcee] BIGINT,
    [NumLogradouro_mcee] INT,
    [NumBairro_mcee] INT,
    [NumCidade_mcee] INT,
    [NumeroEnd_mcee] VARCHAR(20),
    [Complemento_mcee] VARCHAR(80),
    PRIMARY KEY ([Num_mcee])
);
CREATE TABLE [MapaConfigEmpreendimentoQuadraTorre] (
    [Num_mceqt] BIGINT IDENTITY(1,1),
    [NumConfigEmpreendimento_mceqt] BIGINT,
    [CodUso_mceqt] TINYINT,
    [Identificador_mceqt] VARCHAR(500),
    [DtHabitesePrevista_mceqt] DATETIME,
    [DtHabitesePrevistaPrazo_mceqt] DATETIME,
    [DtHabiteseReal_mceqt] DATETIME,
    [DtLancamento_mceqt] DATETIME,
    [PercentEvolucaoObra_mceqt] NUMERIC(18,15),
    [TotalUnidades_mceqt] INT,
    [TotalPavimentos_mceqt] INT,
    [DataBaseEvolucaoObra_mceqt] DATETIME,
    [DetalharEvolucaoObra_mceqt] TEXT,
    PRIMARY KEY ([Num_mceqt])
);
CREATE TABLE [MapaDemonstrativoParte] (
    [CodigoDem_mdemp] INT,
    [Parte_mdemp] INT,
    [NumMppr_mdemp] INT,
    [CapLancContabil_mdemp] VARCHAR(30),
    [CapEstornoCusto_mdemp] VARCHAR(30),
    [JurosSobFinanciamento_mdemp] BIT,
    [TipoDemonstrativo_mdemp] TINYINT,
    [TipoLancamento_mdemp] TINYINT,
    [GerarOrcamento_mdemp] BIT,
    [DescrOrcamento_mdemp] VARCHAR(255),
    PRIMARY KEY ([CodigoDem_mdemp], [NumMppr_mdemp], [Parte_mdemp])
);
CREATE TABLE [MapaObra] (
    [Empresa_mpobr] SMALLINT,
    [Obra_mpobr] VARCHAR(5),
    [NumMpj_mpobr] INT,
    [Tipo_mpobr] TINYINT,
    [DataCad_mpobr] DATETIME,
    [UsrCad_mpobr] VARCHAR(8),
    PRIMARY KEY ([Empresa_mpobr], [NumMpj_mpobr], [Obra_mpobr])
);
CREATE TABLE [MapaOrcamento] (
    [NumMpj_mpoc] INT,
    [Num_mpoc] INT,
    [MesReferencia_mpoc] DATETIME,
    [ValCusto_mpoc] NUMERIC(18,6),
    [DescrCusto_mpoc] VARCHAR(255),
    [DataCad_mpoc] DATETIME,
    [UsrCad_mpoc] VARCHAR(8),
    [Terreno_mpoc] BIT,
    [ValJusto_mpoc] NUMERIC(18,6),
    [Permuta_mpoc] BIT,
    [CapPermuta_mpoc] VARCHAR(30),
    [Origem_mpoc] TINYINT,
    PRIMARY KEY ([NumMpj_mpoc], [Num_mpoc])
);
CREATE TABLE [MaquinetasCartao] (
    [Num_mac] SMALLINT IDENTITY(1,1),
    [NumAdq_mac] TINYINT,
    [CodMaqAdq_mac] VARCHAR(10),
    [Valor_mac] NUMERIC(18,6),
    [Alugada_mac] BIT,
    [UsrCad_mac] VARCHAR(8),
    [DataCad_mac] DATETIME,
    PRIMARY KEY ([Num_mac])
);
CREATE TABLE [MarcaInsumo] (
    [Codigo_Mar] VARCHAR(30),
    [Descricao_Mar] VARCHAR(100),
    [UsrAlt_Mar] VARCHAR(8),
    [DataAlt_Mar] DATETIME,
    [Anexos_Mar] TINYINT,
    PRIMARY KEY ([Codigo_Mar])
);
CREATE TABLE [MarcaModelo] (
    [Codigo_marc] VARCHAR(30),
    [Desc_marc] VARCHAR(50),
    [Anexos_marc] TINYINT,
    PRIMARY KEY ([Codigo_marc])
);
CREATE TABLE [MascaraGeralEmpresa] (
    [Empresa_mge] SMALLINT,
    [Ano_mge] SMALLINT,
    [NumMsc_mge] SMALLINT,
    [UsrCad_mge] VARCHAR(8),
    [DataCad_mge] DATETIME,
    [Anexos_mge] TINYINT,
    PRIMARY KEY ([Ano_mge], [Empresa_mge], [NumMsc_mge])
);
CREATE TABLE [MascaraPlcEmp] (
    [Num_msc] SMALLINT,
    [Ano_msc] SMALLINT,
    [Mascara_msc] VARCHAR(25),
    [GrupoCliente_msc] VARCHAR(25),
    [GrupoFornecedor_msc] VARCHAR(25),
    [UsrCad_msc] VARCHAR(8),
    [DataCad_msc] DATETIME,
    [TipoReferencial_msc] TINYINT,
    [Descr_msc] VARCHAR(100),
    [MostrarContaReduzida_msc] BIT,
    [NivelContaSPED_msc] TINYINT,
    PRIMARY KEY ([Ano_msc], [Num_msc])
);
CREATE TABLE [MedicaoPL] (
    [Empresa_medpl] SMALLINT,
    [Obra_medpl] VARCHAR(5),
    [CodCont_medpl] INT,
    [NumMed_medpl] INT,
    [Ins_medpl] VARCHAR(10),
    [Serv_medpl] VARCHAR(10),
    [Item_medpl] VARCHAR(50),
    [Produto_medpl] INT,
    [Contrato_medpl] INT,
    [Mes_medpl] DATETIME,
    [Valor_medpl] NUMERIC(18,6),
    PRIMARY KEY ([CodCont_medpl], [Contrato_medpl], [Empresa_medpl], [Ins_medpl], [Item_medpl], [Mes_medpl], [NumMed_medpl], [Obra_medpl], [Produto_medpl], [Serv_medpl])
);
CREATE TABLE [MedicoesPagamentos] (
    [Empresa_medpag] SMALLINT,
    [CodCont_medpag] INT,
    [NumMed_medpag] INT,
    [NumParc_medpag] INT,
    [DataPag_medpag] DATETIME,
    [PorcParc_medpag] NUMERIC(18,15),
    [ValorParc_medpag] NUMERIC(18,6),
    [ValorMedido_medpag] NUMERIC(18,6),
    PRIMARY KEY ([CodCont_medpag], [Empresa_medpag], [NumMed_medpag], [NumParc_medpag])
);
CREATE TABLE [MedicoesProjetadas] (
    [Empresa_medproj] SMALLINT,
    [CodCont_medproj] INT,
    [Num_medproj] INT,
    [DataMed_medproj] DATETIME,
    [UsrCad_medproj] VARCHAR(8),
    [DataCad_medproj] DATETIME
);
CREATE TABLE [MeiosDeRecebimento] (
    [Num_Mdr] INT IDENTITY(1,1),
    [Descricao_Mdr] VARCHAR(50),
    [AtInat_Mdr] TINYINT,
    PRIMARY KEY ([Num_Mdr])
);
CREATE TABLE [MensBoleto] (
    [Empresa_mbl] SMALLINT,
    [Banco_mbl] SMALLINT,
    [Mensagem_mbl] VARCHAR(800),
    [ComPerson_mbl] TINYINT,
    [NumMens_mbl] TINYINT,
    [Padrao_mbl] TINYINT,
    [Tipo_mbl] TINYINT,
    PRIMARY KEY ([Banco_mbl], [Empresa_mbl], [NumMens_mbl], [Tipo_mbl])
);
CREATE TABLE [MensBoletoDetalhe] (
    [Empresa_mbd] SMALLINT,
    [Banco_mbd] SMALLINT,
    [TipoMbl_mbd] TINYINT,
    [NumMensMbl_mbd] TINYINT,
    [Num_mbd] TINYINT,
    [Mensagem_mbd] VARCHAR(800),
    [CampoValor_mbd] VARCHAR(30),
    PRIMARY KEY ([Banco_mbd], [Empresa_mbd], [NumMensMbl_mbd], [Num_mbd], [TipoMbl_mbd])
);
CREATE TABLE [MensagemPadraoBoletoOff] (
    [EmpresaMbl_mpbo] SMALLINT,
    [BancoMbl_mpbo] SMALLINT,
    [TipoMbl_mpbo] TINYINT,
    [NumMensMbl_mpbo] TINYINT,
    PRIMARY KEY ([EmpresaMbl_mpbo], [BancoMbl_mpbo], [TipoMbl_mpbo], [NumMensMbl_mpbo])
);
CREATE TABLE [ModVenCap] (
    [NumMven_mvc] INT,
    [TipoCap_mvc] TINYINT,
    [TipoParcelamento_mvc] TINYINT,
    [Cap_mvc] VARCHAR(30),
    PRIMARY KEY ([NumMven_mvc], [TipoCap_mvc], [TipoParcelamento_mvc])
);
CREATE TABLE [ModVenObr] (
    [NumMven_MvObr] INT,
    [Empresa_MvObr] SMALLINT,
    [Obra_MvObr] VARCHAR(5),
    [UsrCad_MvObr] VARCHAR(8),
    [DataCad_MvObr] DATETIME,
    [Obs_MvObr] NTEXT,
    [Tipo_MvObr] BIT,
    PRIMARY KEY ([Empresa_MvObr], [NumMven_MvObr], [Obra_MvObr])
);
CREATE TABLE [ModVenPlanoIdx] (
    [NumMven_MvIdx] INT,
    [NumPlano_MvIdx] INT,
    [CodIdx_MvIdx] VARCHAR(5),
    [BuscaDtContr_MvIdx] TINYINT,
    [DataIni_MvIdx] DATETIME,
    [QtdDifMesesDtContr_MvIdx] INT,
    PRIMARY KEY ([CodIdx_MvIdx], [NumMven_MvIdx], [NumPlano_MvIdx])
);
CREATE TABLE [ModeloContratoWeb] (
    [Num_mcw] INT IDENTITY(1,1),
    [NomeDoc_mcw] VARCHAR(200),
    [UsrCad_mcw] VARCHAR(8),
    [DataCad_mcw] DATETIME,
    PRIMARY KEY ([Num_mcw])
);
CREATE TABLE [ModeloVendaImposto] (
    [NumMven_mvi] INT,
    [CodDescCon_mvi] VARCHAR(5),
    [CAP_mvi] VARCHAR(30),
    PRIMARY KEY ([CodDescCon_mvi], [NumMven_mvi])
);
CREATE TABLE [ModeloVendaSeguro] (
    [Num_mvseg] INT,
    [Tipo_mvseg] TINYINT,
    [PorTaxa_mvseg] BIT,
    [Valor_mvseg] NUMERIC(27,15),
    [UsrCad_mvseg] VARCHAR(8),
    [DataCad_mvseg] DATETIME,
    [Cap_mvseg] VARCHAR(30),
    PRIMARY KEY ([Num_mvseg], [Tipo_mvseg])
);
CREATE TABLE [MoedaCorr] (
    [Data_mc] DATETIME,
    [Moeda_mc] VARCHAR(5),
    [Fator_mc] NUMERIC(18,6),
    PRIMARY KEY ([Data_mc])
);
CREATE TABLE [MotivoDesligamento] (
    [Codigo_MotDes] VARCHAR(2),
    [DescMotivo_MotDes] VARCHAR(80),
    [Descricao_MotDes] VARCHAR(255),
    [DataAlt_MotDes] DATETIME,
    [UsrAlt_MotDes] VARCHAR(8),
    [AtInat_MotDes] TINYINT,
    PRIMARY KEY ([Codigo_MotDes])
);
CREATE TABLE [MotivoLic] (
    [Num_MotL] TINYINT,
    [Descricao_MotL] VARCHAR(100),
    [DecTerc_MotL] TINYINT,
    [DiasIden_MotL] TINYINT,
    [DescontaFerias_MotL] SMALLINT,
    [NumMot_MotL] INT IDENTITY(1,1),
    [CodMotAfast_MotL] VARCHAR(2),
    [DataAlt_MotL] DATETIME,
    [UsrAlt_MotL] VARCHAR(8),
    [Anexos_MotL] TINYINT,
    PRIMARY KEY ([NumMot_MotL])
);
CREATE TABLE [MovFunc] (
    [NumCapRH_MovF] INT,
    [Num_MovF] INT,
    [MesMov_MovF] DATETIME,
    [SemanaMov_MovF] TINYINT,
    [TipoMov_MovF] TINYINT,
    [CodProvDesc_MovF] SMALLINT,
    [Qtde_MovF] NUMERIC(18,6),
    [Valor_MovF] NUMERIC(18,6),
    [UsrAlt_MovF] VARCHAR(8),
    [DataAlt_MovF] DATETIME,
    [Anexos_MovF] TINYINT,
    [NumFer_MovF] SMALLINT,
    [DataAnoAq_MovF] DATETIME,
    [QtdeReal_MovF] NUMERIC(18,6),
    [ParametroQtde_MovF] TINYINT,
    [NumReaj_MovF] INT,
    PRIMARY KEY ([NumCapRH_MovF], [Num_MovF])
);
CREATE TABLE [MovFuncLic] (
    [NumCapRH_Mfl] INT,
    [NumMovF_Mfl] INT,
    [NumLF_Mfl] SMALLINT,
    [NumMot_Mfl] INT,
    PRIMARY KEY ([NumCapRH_Mfl], [NumLF_Mfl], [NumMot_Mfl], [NumMovF_Mfl])
);
CREATE TABLE [MovFuncObra] (
    [Empresa_MovFObra] SMALLINT,
    [Obra_MovFObra] VARCHAR(5),
    [NumCapRH_MovFObra] INT,
    [NumMovFunc_MovFObra] INT,
    [SemanaMov_MovFObra] TINYINT,
    [TipoMov_MovFObra] TINYINT,
    [Qtde_MovFObra] NUMERIC(18,6),
    [Valor_MovFObra] NUMERIC(18,6),
    [UsrAlt_MovFObra] VARCHAR(8),
    [DataAlt_MovFObra] DATETIME,
    [Anexos_MovFObra] TINYINT,
    PRIMARY KEY ([Empresa_MovFObra], [NumCapRH_MovFObra], [NumMovFunc_MovFObra], [Obra_MovFObra])
);
CREATE TABLE [MovFuncVinculo] (
    [NumCapRH_MovFVinc] INT,
    [CodPes_MovFVinc] INT,
    [MesMov_MovFVinc] DATETIME,
    [CodCTrab_MovFVinc] VARCHAR(2),
    [NumMovFBase_MovFVinc] INT,
    [ValorMovBase_MovFVinc] NUMERIC(18,6),
    [NumMovFDesc_MovFVinc] INT,
    [ValorMovDesc_MovFVinc] NUMERIC(18,6),
    [Anexos_MovFVinc] TINYINT,
    [UsrCad_MovFVinc] VARCHAR(8),
    [DataCad_MovFVinc] DATETIME,
    [TipoCalculo_MovFVinc] TINYINT,
    PRIMARY KEY ([CodPes_MovFVinc], [MesMov_MovFVinc], [NumCapRH_MovFVinc], [TipoCalculo_MovFVinc])
);
CREATE TABLE [MovimentacaoFunc] (
    [Codigo_Mov] TINYINT,
    [Descricao_Mov] VARCHAR(30),
    PRIMARY KEY ([Codigo_Mov])
);
CREATE TABLE [Nacao] (
    [Codigo_Nacao] VARCHAR(5),
    [Descr_Nacao] VARCHAR(100),
    [UsrCad_Nacao] VARCHAR(8),
    [DataCad_Nacao] DATETIME,
    [Anexos_Nacao] TINYINT,
    [CodNacaoRAIS_Nacao] VARCHAR(2),
    [Nacionalidade_Nacao] VARCHAR(30),
    [CodBancoCentral_Nacao] VARCHAR(5),
    [AtInat_Nacao] BIT,
    [ESocial_Nacao] VARCHAR(5),
    PRIMARY KEY ([Codigo_Nacao])
);
CREATE TABLE [NaturezaJur] (
    [Codigo_njr] VARCHAR(8),
    [Descricao_njr] VARCHAR(255),
    [DataCad_njr] DATETIME,
    [UsrCad_njr] VARCHAR(8),
    [Anexos_njr] TINYINT,
    PRIMARY KEY ([Codigo_njr])
);
CREATE TABLE [NaturezaOperacao] (
    [Codigo_nop] VARCHAR(10),
    [Descr_nop] VARCHAR(255),
    [AtInat_nop] TINYINT,
    [DataCad_nop] DATETIME,
    [UsrCad_nop] VARCHAR(8),
    PRIMARY KEY ([Codigo_nop])
);
CREATE TABLE [NaturezaOperacaoNFe] (
    [Num_nonfe] INT IDENTITY(1,1),
    [Descr_nonfe] VARCHAR(60),
    [AtInat_nonfe] TINYINT,
    [DataCad_nonfe] DATETIME,
    [UsrCad_nonfe] VARCHAR(8),
    [FinalidadeNFe_nonfe] TINYINT,
    [NFReferenciada_nonfe] BIT,
    PRIMARY KEY ([Num_nonfe])
);
CREATE TABLE [NotaFiscalAutorizacaoXML] (
    [Num_nfax] INT IDENTITY(1,1),
    [EmpresaNF_nfax] SMALLINT,
    [NumNF_nfax] INT,
    [CodPes_nfax] INT,
    [UsrCad_nfax] VARCHAR(8),
    [DataCad_nfax] DATETIME,
    PRIMARY KEY ([Num_nfax])
);
CREATE TABLE [NotaFiscalElet] (
    [Empresa_nfe] SMALLINT,
    [NumNf_nfe] INT,
    [ChaveNFe_nfe] VARCHAR(44),
    [ObsCancelamentoNFe_nfe] VARCHAR(255),
    [NaturezaOperacaoNFe_nfe] VARCHAR(60),
    [ObsNFe_nfe] NTEXT,
    [Situacao_nfe] TINYINT,
    [Protocolo_nfe] VARCHAR(20),
    [CRT_nfe] TINYINT,
    [ArquivoXML_nfe] NTEXT,
    [ProtocoloCancelamento_nfe] VARCHAR(20),
    [ArquivoCanceladoXML_nfe] NTEXT,
    [ExigibilidadeISS_nfe] TINYINT,
    [IncentivoFiscalISS_nfe] TINYINT,
    [NumSeqCancelamentoNFe_nfe] TINYINT,
    [FinalidadeNFe_nfe] TINYINT,
    [TipoDebito_nfe] VARCHAR(2),
    [TipoNFCredito_nfe] VARCHAR(2),
    PRIMARY KEY ([Empresa_nfe], [NumNf_nfe])
);
CREATE TABLE [NotaFiscalEndereco] (
    [Empresa_NfEnd] SMALLINT,
    [NumNf_NfEnd] INT,
    [Tipo_NfEnd] TINYINT,
    [NumBrrLogBrr_NfEnd] INT,
    [NumLogrLogBrr_NfEnd] INT,
    [NumEnd_NfEnd] VARCHAR(20),
    [Compl_NfEnd] VARCHAR(60),
    [CNPJ_NfEnd] VARCHAR(14),
    [TipoPes_NfEnd] TINYINT,
    [InscrEst_NfEnd] VARCHAR(30),
    [InscrMunic_NfEnd] VARCHAR(30),
    [Estrangeiro_NfEnd] BIT,
    PRIMARY KEY ([Empresa_NfEnd], [NumNf_NfEnd], [Tipo_NfEnd])
);
CREATE TABLE [NotaFiscalEntTotalProdutoXML] (
    [Identificador_nfetp] INT IDENTITY(1,1),
    [IdentificadorNFe_nfetp] INT,
    [ValTotProd_nfetp] NUMERIC(18,6),
    [ValBaseICMS_nfetp] NUMERIC(18,6),
    [ValICMS_nfetp] NUMERIC(18,6),
    [ValIPI_nfetp] NUMERIC(18,6),
    PRIMARY KEY ([Identificador_nfetp])
);
CREATE TABLE [NotaFiscalEntTotalServicoXML] (
    [Identificador_nfets] INT IDENTITY(1,1),
    [IdentificadorNFe_nfets] INT,
    [ValTotServ_nfets] NUMERIC(18,6),
    [ValISS_nfets] NUMERIC(18,6),
    [ValIRRF_nfets] NUMERIC(18,6),
    [ValPIS_nfets] NUMERIC(18,6),
    [ValCOFINS_nfets] NUMERIC(18,6),
    [ValCSLL_nfets] NUMERIC(18,6),
    [ValINSS_nfets] NUMERIC(18,6),
    PRIMARY KEY ([Identificador_nfets])
);
CREATE TABLE [NotaFiscalEnvio] (
    [Empresa_nfev] SMALLINT,
    [NumNf_nfev] INT,
    [NumNflt_nfev] INT,
    PRIMARY KEY ([Empresa_nfev], [NumNflt_nfev], [NumNf_nfev])
);
CREATE TABLE [NotaFiscalLoteNFe] (
    [Num_nfle] INT,
    [NumLote_nfle] INT,
    [DataEnvio_nfle] DATETIME,
    [NumRecibo_nfle] VARCHAR(20),
    [ObsRetorno_nfle] NTEXT,
    [Usrcad_nfle] VARCHAR(8),
    PRIMARY KEY ([Num_nfle])
);
CREATE TABLE [NotaFiscalLoteRPSNfse] (
    [Num_nflt] INT,
    [DataCad_nflt] DATETIME,
    [ObsRetorno_nflt] NTEXT,
    [TipoEnvio_nflt] TINYINT,
    [UsrCad_nflt] VARCHAR(8),
    PRIMARY KEY ([Num_nflt])
);
CREATE TABLE [NotaFiscalLoteRPSRet] (
    [NumNflt_nflr] INT,
    [NumProtocoloRec_nflr] VARCHAR(60),
    [SituacaoLote_nflr] TINYINT,
    [NumLote_nflr] INT,
    PRIMARY KEY ([NumNflt_nflr])
);
CREATE TABLE [NotaFiscalReferenciada] (
    [EmpresaNF_nfr] SMALLINT,
    [NumNF_nfr] INT,
    [Num_nfr] INT,
    [EntSai_nfr] TINYINT,
    [EmpresaNFRef_nfr] SMALLINT,
    [NumNFRef_nfr] INT,
    PRIMARY KEY ([EmpresaNF_nfr], [NumNF_nfr], [Num_nfr])
);
CREATE TABLE [NotaFiscalServElet] (
    [Empresa_nfse] SMALLINT,
    [NumNf_nfse] INT,
    [CodVerificacao_nfse] VARCHAR(20),
    [NaturezaOperacao_nfse] VARCHAR(2),
    [RegimeEspecialTributacao_nfse] VARCHAR(2),
    [OptanteSimplesNacional_nfse] TINYINT,
    [IncetivadorCultural_nfse] BIT,
    [CodTributacaoMunicipio_nfse] VARCHAR(20),
    [NumGuia_nfse] VARCHAR(15),
    [DataQuitacaoGuia_nfse] DATETIME,
    [EmpresaNfSub_nfse] SMALLINT,
    [NumNfSub_nfse] INT,
    [CEIObra_nfse] VARCHAR(20),
    [CodigoART_nfse] VARCHAR(20),
    [MatriculaObraPrefeitura_nfse] VARCHAR(20),
    [AmbienteEmissao_nfse] TINYINT,
    [ChaveNFSe_nfse] VARCHAR(50),
    [ArquivoXML_nfse] TEXT,
    [STCBS_nfse] VARCHAR(3),
    [NumSTCBS_nfse] INT,
    [ClassTribCBS_nfse] VARCHAR(6),
    [NumCTCBS_nfse] INT,
    [STCBSReg_nfse] VARCHAR(3),
    [NumSTCBSReg_nfse] INT,
    [ClassTribCBSReg_nfse] VARCHAR(6),
    [NumCTCBSReg_nfse] INT,
    [CodigoTiop_nfse] VARCHAR(6),
    [TipoOperacao_nfse] TINYINT,
    PRIMARY KEY ([Empresa_nfse], [NumNf_nfse])
);
CREATE TABLE [NotasFiscaisAprovadas] (
    [Num_nfa] INT,
    [Empresa_nfa] SMALLINT,
    [Data_nfa] DATETIME,
    [Quantidade_nfa] INT
);
CREATE TABLE [NotasFiscaisEntArquivosXML] (
    [Identificador_nfe] INT IDENTITY(1,1),
    [TipoArquivo_nfe] TINYINT,
    [Chave_nfe] VARCHAR(50),
    [ArquivoXML_nfe] VARBINARY(MAX),
    [DataCad_nfe] DATETIME,
    [Status_nfe] TINYINT,
    [CNPJDestinatario_nfe] VARCHAR(14),
    PRIMARY KEY ([Identificador_nfe])
);
CREATE TABLE [NotasFiscaisEntEndereco] (
    [Empresa_nfee] SMALLINT,
    [NumNfe_nfee] INT,
    [Tipo_nfee] TINYINT,
    [NumBrrLogBrr_nfee] INT,
    [NumLogrLogBrr_nfee] INT,
    [NumEnd_nfee] VARCHAR(20),
    [Compl_nfee] VARCHAR(60),
    [CNPJ_Nfee] VARCHAR(14),
    [InscrEst_Nfee] VARCHAR(30),
    [InscrMunic_Nfee] VARCHAR(30),
    [TipoPes_Nfee] TINYINT,
    PRIMARY KEY ([Empresa_nfee], [NumNfe_nfee], [Tipo_nfee])
);
CREATE TABLE [NotasFiscaisEntObsLanc] (
    [Empresa_nfeol] SMALLINT,
    [NumNfe_nfeol] INT,
    [Num_nfeol] INT,
    [CodigoTolf_nfeol] VARCHAR(6),
    [DescrCompl_nfeol] VARCHAR(500),
    PRIMARY KEY ([Empresa_nfeol], [NumNfe_nfeol], [Num_nfeol])
);
CREATE TABLE [NotasFiscaisEntOutrasObrigacoes] (
    [Empresa_nfeob] SMALLINT,
    [NumNfe_nfeob] INT,
    [NumNfeol_nfeob] INT,
    [Num_nfeob] INT,
    [CodigoTaai_nfeob] VARCHAR(10),
    [DescrCompl_nfeob] VARCHAR(500),
    [PorcICMS_nfeob] NUMERIC(18,6),
    [ValBaseIcms_nfeob] NUMERIC(18,6),
    [ValIcms_nfeob] NUMERIC(18,6),
    [ValOutros_nfeob] NUMERIC(18,6),
    PRIMARY KEY ([Empresa_nfeob], [NumNfeol_nfeob], [NumNfe_nfeob], [Num_nfeob])
);
CREATE TABLE [NotasFiscaisEntStatus] (
    [Num_nfes] INT IDENTITY(1,1),
    [Empresa_nfes] SMALLINT,
    [NumNfe_nfes] INT,
    [Status_nfes] TINYINT,
    [UsrAlt_nfes] VARCHAR(8),
    [DataAlt_nfes] DATETIME,
    PRIMARY KEY ([Num_nfes])
);
CREATE TABLE [NotasFiscaisEntTransporte] (
    [Empresa_nfet] SMALLINT,
    [NumNfe_nfet] INT,
    [Frete_nfet] TINYINT,
    [Placa_nfet] VARCHAR(7),
    [UfPlaca_nfet] VARCHAR(5),
    [Qtde_nfet] NUMERIC(18,6),
    [Especie_nfet] VARCHAR(60),
    [Marca_nfet] VARCHAR(60),
    [Numero_nfet] VARCHAR(60),
    [PesoBruto_nfet] NUMERIC(18,6),
    [PesoLiquido_nfet] NUMERIC(18,6),
    [CodPes_nfet] INT,
    PRIMARY KEY ([Empresa_nfet], [NumNfe_nfet])
);
CREATE TABLE [NotasFiscaisEntXML] (
    [Identificador_nfe] INT IDENTITY(1,1),
    [ChaveNFe_nfe] VARCHAR(50),
    [ArquivoXML_nfe] TEXT,
    [NumeroNFe_nfe] VARCHAR(20),
    [Tipo_nfe] TINYINT,
    [Especie_nfe] VARCHAR(2),
    [Serie_nfe] VARCHAR(5),
    [DataEmissao_nfe] DATETIME,
    [DataSaiEnt_nfe] DATETIME,
    [ValorTotNota_nfe] NUMERIC(18,6),
    [CNPJEmitente_nfe] VARCHAR(14),
    [CNPJDestinatario_nfe] VARCHAR(14),
    [CodigoServico_nfe] VARCHAR(5),
    [OptanteSimplesNacional_nfe] TINYINT,
    PRIMARY KEY ([Identificador_nfe])
);
CREATE TABLE [NotasFiscaisOutrasInf] (
    [Empresa_nfoi] SMALLINT,
    [NumNf_nfoi] INT,
    [Num_nfoi] INT,
    [Descr_nfoi] VARCHAR(MAX),
    PRIMARY KEY ([Empresa_nfoi], [NumNf_nfoi], [Num_nfoi])
);
CREATE TABLE [NotasFiscaisTransporte] (
    [EmpresaNf_nft] SMALLINT,
    [CodPes_nft] INT,
    [Frete_nft] SMALLINT,
    [Placa_nft] VARCHAR(MAX),
    [UfPlaca_nft] VARCHAR(MAX),
    [Qtde_nft] FLOAT,
    [Especie_nft] VARCHAR(MAX),
    [Marca_nft] VARCHAR(MAX),
    [Numero_nft] VARCHAR(MAX),
    [PesoBruto_nft] FLOAT,
    [PesoLiquido_nft] FLOAT,
    [NumNf_nft] INT,
    PRIMARY KEY ([EmpresaNf_nft], [NumNf_nft])
);
CREATE TABLE [Notfisc_Proc] (
    [Empresa_proc] SMALLINT,
    [Num_Proc] INT,
    [NumParc_Proc] SMALLINT,
    [Obra_Proc] VARCHAR(5),
    [NumNfe_Proc] INT,
    [PorcentParcela_proc] NUMERIC(18,15)
);
CREATE TABLE [NovidadeVersaoValtevo] (
    [NumTarefa_nva] INT,
    [DataNovidade_nva] DATETIME,
    [DescricaoNovidade_nva] VARCHAR(180),
    [LinkEventoNovidade_nva] VARCHAR(256),
    [LinkVirtUAUNovidade_nva] VARCHAR(256),
    [LinkVirtUAU_nva] VARCHAR(256),
    [LinkEAD_nva] VARCHAR(256),
    [FrmNovidade_nva] VARCHAR(50),
    [LinkNovidade_nva] VARCHAR(256),
    [LinkNovidadeLancada_nva] VARCHAR(256),
    PRIMARY KEY ([NumTarefa_nva])
);
CREATE TABLE [NovidadeVersaoValtevoUsuario] (
    [NumTarefa_nvau] INT,
    [UsrCad_nvau] VARCHAR(8),
    [DataCad_nvau] DATETIME,
    [SincronizadoSuporteNet_nvau] BIT,
    PRIMARY KEY ([NumTarefa_nvau], [UsrCad_nvau])
);
CREATE TABLE [NovidadesVersao] (
    [Modulo_NvV] VARCHAR(50),
    [Versao_NvV] VARCHAR(15),
    [NumTarefa_NvV] INT,
    [DescrTarefa_NvV] NTEXT,
    [TarefaCritica_NvV] BIT,
    [CodFrm_NvV] VARCHAR(50),
    PRIMARY KEY ([Modulo_NvV], [NumTarefa_NvV], [Versao_NvV])
);
CREATE TABLE [NovidadesVersaoUsuario] (
    [Modulo_nvu] VARCHAR(50),
    [Versao_nvu] VARCHAR(15),
    [NumTarefa_nvu] INT,
    [Usuario_nvu] VARCHAR(8),
    [Origem_nvu] TINYINT,
    PRIMARY KEY ([Modulo_nvu], [NumTarefa_nvu], [Versao_nvu])
);
CREATE TABLE [NumControl] (
    [Chave_Nc] VARCHAR(150),
    [UltimoNum_Nc] NUMERIC(15,0),
    PRIMARY KEY ([Chave_Nc])
);
CREATE TABLE [ObrUsr] (
    [Usr_uo] VARCHAR(8),
    [Obr_uo] VARCHAR(5),
    [Emp_uo] SMALLINT,
    [Quem_uo] VARCHAR(8),
    [Anexos_uo] TINYINT,
    [DataAlt_Uo] DATETIME,
    PRIMARY KEY ([Emp_uo], [Obr_uo], [Usr_uo])
);
CREATE TABLE [ObrUsrPerm] (
    [Obra_po] VARCHAR(5),
    [Usr_po] VARCHAR(8),
    [Emp_po] SMALLINT,
    [Prg_po] VARCHAR(30),
    [Nivel_po] TINYINT,
    [Quem_po] VARCHAR(8),
    [DataAlt_Po] DATETIME,
    PRIMARY KEY ([Emp_po], [Obra_po], [Prg_po], [Usr_po])
);
CREATE TABLE [ObraAprovacoes] (
    [Empresa_oa] SMALLINT,
    [Obra_oa] VARCHAR(5),
    [NumAprovItemPedido_oa] TINYINT,
    [NumAprovSimulacao_oa] TINYINT,
    [NumAprovContrato_oa] TINYINT,
    [NumAprovMedicao_oa] TINYINT,
    [NumAprovSolicitacaoPlan_oa] TINYINT,
    [NumAprovAcordoCorporativo_oa] TINYINT,
    [NumAprovItemExtrapolado_oa] TINYINT,
    [NumAprovItemReqCompra_oa] TINYINT,
    [NumAprovFechaCompra_oa] TINYINT,
    [NumAprovFaturamentoDireto_oa] TINYINT,
    PRIMARY KEY ([Empresa_oa], [Obra_oa])
);
CREATE TABLE [ObraBlocoEtapa] (
    [Empresa_obe] SMALLINT,
    [Obra_obe] VARCHAR(5),
    [Num_obe] INT,
    [Cod_obe] VARCHAR(20),
    [Descr_obe] VARCHAR(200),
    [DataInicio_obe] DATETIME,
    [DataFim_obe] DATETIME,
    [DataEntrega_obe] DATETIME,
    [UsrCad_obe] VARCHAR(8),
    [DataCad_obe] DATETIME,
    PRIMARY KEY ([Empresa_obe], [Num_obe], [Obra_obe])
);
CREATE TABLE [ObraConfigPgto] (
    [Empresa_ocp] SMALLINT,
    [Obra_ocp] VARCHAR(5),
    [Banco_ocp] SMALLINT,
    [TipoEmissaoPadrao_ocp] VARCHAR(20),
    [UsrCad_ocp] VARCHAR(8),
    [DataCad_ocp] DATETIME,
    PRIMARY KEY ([Banco_ocp], [Empresa_ocp], [Obra_ocp])
);
CREATE TABLE [ObraEmpreendedor] (
    [Empresa_obe] SMALLINT,
    [Obra_obe] VARCHAR(5),
    [CodPes_obe] INT,
    [UsrCad_obe] VARCHAR(8),
    [DataCad_obe] DATETIME,
    [PorcObra_obe] NUMERIC(18,6),
    [ParticipaSecuritizacao_obe] BIT,
    [ParticipaCalcReceita_obe] BIT,
    [EmpresaCalcReceita_obe] SMALLINT,
    PRIMARY KEY ([CodPes_obe], [Empresa_obe], [Obra_obe])
);
CREATE TABLE [ObraModContratoWebMensPes] (
    [Empresa_ocmp] SMALLINT,
    [Obra_ocmp] VARCHAR(5),
    [NumMcw_ocmp] INT,
    [TipoCli_ocmp] TINYINT,
    [NumTexto_ocmp] SMALLINT,
    [UsrCad_ocmp] VARCHAR(8),
    [DataCad_ocmp] DATETIME,
    PRIMARY KEY ([Empresa_ocmp], [NumMcw_ocmp], [NumTexto_ocmp], [Obra_ocmp], [TipoCli_ocmp])
);
CREATE TABLE [ObraModContratoWebMensProd] (
    [Empresa_ocmp] SMALLINT,
    [Obra_ocmp] VARCHAR(5),
    [NumMcw_ocmp] INT,
    [NumProd_ocmp] INT,
    [TipoDoc_ocmp] TINYINT,
    [NumTexto_ocmp] INT,
    [UsrCad_ocmp] VARCHAR(8),
    [DataCad_ocmp] DATETIME,
    PRIMARY KEY ([Empresa_ocmp], [NumMcw_ocmp], [NumProd_ocmp], [NumTexto_ocmp], [Obra_ocmp], [TipoDoc_ocmp])
);
CREATE TABLE [ObraModeloContratoWeb] (
    [Empresa_omcw] SMALLINT,
    [Obra_omcw] VARCHAR(5),
    [NumMcw_omcw] INT,
    [UsrCad_omcw] VARCHAR(8),
    [DataCad_omcw] DATETIME,
    PRIMARY KEY ([Empresa_omcw], [NumMcw_omcw], [Obra_omcw])
);
CREATE TABLE [ObraOrcamento] (
    [Num_obrOrc] INT IDENTITY(1,1),
    [Empresa_obrOrc] SMALLINT,
    [Obra_obrOrc] VARCHAR(5),
    [ConsumirSaldoListaFatDireto_obrOrc] BIT,
    [ControlarComprasLFF_obrOrc] BIT,
    PRIMARY KEY ([Empresa_obrOrc], [Obra_obrOrc])
);
CREATE TABLE [ObraParametroProposta] (
    [Empresa_opp] SMALLINT,
    [Obra_opp] VARCHAR(5),
    [Dias_opp] SMALLINT,
    [PorcRec_opp] NUMERIC(18,6),
    [UsrCad_opp] VARCHAR(8),
    [DataCad_opp] DATETIME,
    PRIMARY KEY ([Dias_opp], [Empresa_opp], [Obra_opp])
);
CREATE TABLE [ObraRH] (
    [Empresa_Orh] SMALLINT,
    [Obra_Orh] VARCHAR(5),
    [Tomador_Orh] TINYINT,
    [CodPesTom_Orh] INT,
    [CodGPS_Orh] VARCHAR(10),
    [CnpjCei_Orh] VARCHAR(20),
    [EmpresaProc_Orh] SMALLINT,
    [ObraProc_Orh] VARCHAR(5),
    [Desoneracao_Orh] BIT,
    [TipoCAEPF_Orh] TINYINT,
    [TipoLotacaoTrib_Orh] VARCHAR(2),
    [EmpContratante_Orh] INT,
    [EmpProprietario_Orh] INT,
    [IndSubstPatrObra_Orh] TINYINT,
    PRIMARY KEY ([Empresa_Orh], [Obra_Orh])
);
CREATE TABLE [ObraReserva] (
    [Empresa_obrv] SMALLINT,
    [Obra_obrv] VARCHAR(MAX),
    [PeriodoReserva_obrv] INT,
    [FilaDeReserva_obrv] BIT,
    [NumReservaConsec_obrv] TINYINT,
    [TempoNovaReserva_obrv] SMALLINT,
    [PorcMaxDescProposta_obrv] FLOAT,
    [PorcOportunidade_obrv] FLOAT,
    [PorcEntrega_obrv] FLOAT,
    [PorcMaxDifVPL_obrv] FLOAT,
    [MultiReserva_obrv] TINYINT,
    [NumMaxReservaAtiva_obrv] TINYINT,
    [CAPEntradaReceb_obrv] VARCHAR(MAX),
    [CodCategFinanEntReceb_obrv] VARCHAR(MAX),
    [CodHistPadraoEntReceb_obrv] VARCHAR(MAX),
    [CAPSaidaReceb_obrv] VARCHAR(MAX),
    [CodCategFinanSaiReceb_obrv] VARCHAR(MAX),
    [CodHistPadraoSaiReceb_obrv] VARCHAR(MAX),
    PRIMARY KEY ([Empresa_obrv], [Obra_obrv])
);
CREATE TABLE [ObraResponsavel] (
    [Empresa_oresp] SMALLINT,
    [Obra_oresp] VARCHAR(5),
    [CodPes_oresp] INT,
    [CodCargo_oresp] VARCHAR(5),
    [RespPrincipal_oresp] BIT
);
CREATE TABLE [ObraShopping] (
    [Empresa_obrs] SMALLINT,
    [Obra_obrs] VARCHAR(5),
    [ABLVagaLojista_obrs] NUMERIC(18,15),
    [DifDespesasEmpreendedor_obrs] BIT,
    [PorcEmpreendedorFPP_obrs] NUMERIC(18,15),
    [PorcFundoReserva_obrs] NUMERIC(18,15),
    [MetodoCalcCRD_obrs] TINYINT,
    PRIMARY KEY ([Empresa_obrs], [Obra_obrs])
);
CREATE TABLE [ObraSuprimentos] (
    [ObsOCForn_obrSup] VARCHAR(1000),
    [Empresa_obrSup] SMALLINT,
    [Obra_obrSup] VARCHAR(5),
    [RecalculaDataEnt_obrSup] BIT,
    [HabilitarFollowUP_obrSup] BIT,
    PRIMARY KEY ([Empresa_obrSup], [Obra_obrSup])
);
CREATE TABLE [ObraVenda] (
    [Num_obrv] INT IDENTITY(1,1),
    [Empresa_obrv] SMALLINT,
    [Obra_obrv] VARCHAR(5),
    [ContratoFinanciamento_obrv] VARCHAR(20),
    PRIMARY KEY ([Num_obrv])
);
CREATE TABLE [ObraWorkflow] (
    [NumVcwf_owf] INT,
    [NumWorkflow_owf] SMALLINT,
    [Empresa_owf] SMALLINT,
    [Obra_owf] VARCHAR(5),
    [DataCad_owf] DATETIME,
    [UsrCad_owf] VARCHAR(8),
    PRIMARY KEY ([Empresa_owf], [NumVcwf_owf], [NumWorkflow_owf], [Obra_owf])
);
CREATE TABLE [ObrasConfig] (
    [Num_ocf] INT IDENTITY(1,1),
    [Empresa_ocf] SMALLINT,
    [Obra_ocf] VARCHAR(5),
    [AlterarParcialContAprov_ocf] BIT,
    PRIMARY KEY ([Num_ocf])
);
CREATE TABLE [Ocorrencia] (
    [Num_oco] INT,
    [Descr_oco] VARCHAR(50),
    [CodCateg_oco] VARCHAR(30),
    [UsrCad_oco] VARCHAR(8),
    [DataCad_oco] DATETIME,
    [AtInat_oco] TINYINT,
    PRIMARY KEY ([Num_oco])
);
CREATE TABLE [OcorrenciaAutomaticaParcela] (
    [NumOca_oap] INT,
    [TipoPar_oap] VARCHAR(3),
    PRIMARY KEY ([NumOca_oap], [TipoPar_oap])
);
CREATE TABLE [OcorrenciaDiarioObra] (
    [NumOco_odo] INT,
    [NumDiario_odo] INT,
    [Motivo_odo] VARCHAR(100),
    PRIMARY KEY ([NumOco_odo], [NumDiario_odo])
);
CREATE TABLE [OcorrenciaEnvioLote] (
    [NumRecLot_ocEvLt] BIGINT,
    [CodOcorrencia_ocEvLt] VARCHAR(6),
    [Descicao_ocEvLt] VARCHAR(1000),
    [TipoOcorrencia_ocEvLt] TINYINT,
    [Localizacao_ocEvLt] VARCHAR(500),
    [NumOcorrencia_ocEvLt] INT,
    [DtAlteracao_ocEvLt] DATETIME,
    [UsrAlt_ocEvLt] VARCHAR(8),
    [OrigemOcorrencia_ocEvLt] BIT,
    PRIMARY KEY ([NumOcorrencia_ocEvLt], [NumRecLot_ocEvLt])
);
CREATE TABLE [OcorrenciaEvento] (
    [CodEmp_ocEvt] SMALLINT,
    [CodEvento_ocEvt] BIGINT,
    [NumOcorrencia_ocEvt] INT,
    [CodOcorrencia_ocEvt] VARCHAR(10),
    [Descicao_ocEvt] VARCHAR(5000),
    [TipoOcorrencia_ocEvt] TINYINT,
    [Localizacao_ocEvt] VARCHAR(500),
    [DtAlteracao_ocEvt] DATETIME,
    [UsrAlt_ocEvt] VARCHAR(8),
    PRIMARY KEY ([CodEmp_ocEvt], [CodEvento_ocEvt], [NumOcorrencia_ocEvt])
);
CREATE TABLE [OcorrenciaEventoREINF] (
    [Num_oevtr] BIGINT IDENTITY(1,1),
    [NumEvento_oevtr] BIGINT,
    [CodOcorrencia_oevtr] VARCHAR(6),
    [Descricao_oevtr] VARCHAR(1000),
    [TipoOcorrencia_oevtr] TINYINT,
    [Localizacao_oevtr] VARCHAR(250),
    [DataCad_oevtr] DATETIME,
    [UsrCad_oevtr] VARCHAR(8),
    PRIMARY KEY ([Num_oevtr])
);
CREATE TABLE [OcorrenciaLoteEventoREINF] (
    [Num_oloevtr] INT IDENTITY(1,1),
    [NumLote_oloevtr] BIGINT,
    [CodOcorrencia_oloevtr] VARCHAR(6),
    [Descricao_oloevtr] VARCHAR(250),
    [TipoOcorrencia_oloevtr] TINYINT,
    [Localizacao_oloevtr] VARCHAR(250),
    [DataCad_oloevtr] DATETIME,
    [UsrCad_oloevtr] VARCHAR(8),
    PRIMARY KEY ([Num_oloevtr])
);
CREATE TABLE [OcorrenciaRestVinc] (
    [NumOco_orv] INT,
    [NumOcr_orv] INT,
    [DataCad_orv] DATETIME,
    [UsrCad_orv] VARCHAR(8),
    PRIMARY KEY ([NumOco_orv], [NumOcr_orv])
);
CREATE TABLE [OcorrenciaRestricao] (
    [Num_ocr] INT,
    [Descr_ocr] VARCHAR(50),
    [RecDesp_ocr] VARCHAR(1),
    [DataCad_ocr] DATETIME,
    [AtInat_ocr] TINYINT,
    PRIMARY KEY ([Num_ocr])
);
CREATE TABLE [OcorrenciasObra] (
    [Num_ocob] INT IDENTITY(1,1),
    [Descricao_ocob] VARCHAR(150),
    PRIMARY KEY ([Num_ocob])
);
CREATE TABLE [OfertaTerreno] (
    [CodTerr_Of] VARCHAR(20),
    [Num_Of] SMALLINT,
    [CodOfertante_Of] INT,
    [ValorMetro_Of] NUMERIC(18,6),
    [Proposta_Of] VARCHAR(2000),
    [Observacao_Of] VARCHAR(2000),
    [Aprovado_Of] TINYINT,
    [UsrCad_Of] VARCHAR(8),
    [DataCad_Of] DATETIME,
    [UsrAlt_Of] VARCHAR(8),
    [DataAlt_Of] DATETIME,
    [Anexos_Of] TINYINT,
    [TipoProposta_Of] TINYINT,
    [ValorProposta_Of] NUMERIC(18,6),
    PRIMARY KEY ([CodTerr_Of], [Num_Of])
);
CREATE TABLE [OrcaPlan] (
    [Num_op] INT IDENTITY(1,1),
    [Prod_op] INT,
    [Contrato_op] INT,
    [NumPla_op] INT,
    [Sincronizado_op] TINYINT,
    [VinculadoPlan_op] TINYINT,
    PRIMARY KEY ([Num_op])
);
CREATE TABLE [OrcaPlanInsumo] (
    [Num_opi] INT IDENTITY(1,1),
    [NumOp_opi] INT,
    [NumCio_opi] INT,
    [NumPi_opi] INT,
    [TipoAtualizacao_opi] TINYINT,
    [Peso_opi] NUMERIC(18,6),
    [Sincronizado_opi] TINYINT,
    [ValorSincronizado_opi] NUMERIC(27,15),
    PRIMARY KEY ([Num_opi])
);
CREATE TABLE [OrcaPlanInsumoVincMes] (
    [Num_opiv] INT IDENTITY(1,1),
    [NumOpi_opiv] INT,
    [MesVinc_opiv] DATETIME,
    [ValorVinc_opiv] NUMERIC(18,6),
    [DataAlt_opiv] DATETIME,
    PRIMARY KEY ([Num_opiv])
);
CREATE TABLE [OrcaPlanTotal] (
    [Num_opt] INT IDENTITY(1,1),
    [NumOp_opt] INT,
    [Empresa_opt] SMALLINT,
    [Obra_opt] VARCHAR(5),
    [IdPlt_opt] INT,
    PRIMARY KEY ([Num_opt])
);
CREATE TABLE [Orcamento] (
    [Empresa_orc] SMALLINT,
    [Obra_orc] VARCHAR(5),
    [Cod_orc] INT,
    [Desc_orc] VARCHAR(100),
    [Data_orc] DATETIME,
    [Quem_orc] VARCHAR(8),
    [CustoTot_orc] NUMERIC(22,10),
    [KR_orc] TINYINT,
    [BDI_orc] TINYINT,
    [DMT_orc] TINYINT,
    [Qtde_orc] TINYINT,
    [ProdEq_orc] TINYINT,
    [CalcAut_orc] TINYINT,
    [QtdeTot_orc] TINYINT,
    [VisualKR_orc] TINYINT,
    [SubTotal_orc] TINYINT,
    [CoefProd_orc] TINYINT,
    [SalarioBase_orc] NUMERIC(22,10),
    [CoefImprod_orc] TINYINT,
    [PrecoImprod_orc] TINYINT,
    [PrecoUnitProd_orc] TINYINT,
    [Indexado_orc] TINYINT,
    [Indice_orc] VARCHAR(10),
    [DataIndice_orc] DATETIME,
    [Calculado_orc] TINYINT,
    [CodPes_Orc] INT,
    [CalcBDIGeral_orc] BIT,
    [Objeto_Orc] VARCHAR(1000),
    [TipoFormatacao_orc] NUMERIC(18,6),
    [PeriodoCronograma_orc] TINYINT,
    [ControleFisico_orc] BIT,
    PRIMARY KEY ([Cod_orc], [Empresa_orc], [Obra_orc])
);
CREATE TABLE [PagamentosSI] (
    [Empresa_psi] SMALLINT,
    [Obra_psi] VARCHAR(5),
    [DataPgto_psi] DATETIME,
    [Valor_psi] NUMERIC(18,6),
    [Ins_psi] VARCHAR(10),
    [PlMes_psi] DATETIME,
    [Sequencia_psi] INT,
    [Acresc_psi] NUMERIC(18,6),
    [CodForn_psi] INT,
    [Banco_psi] SMALLINT,
    [Conta_psi] VARCHAR(20),
    [CategMovFin_psi] VARCHAR(5),
    [CodCont_psi] INT,
    [NumPedReq_psi] INT,
    PRIMARY KEY ([Empresa_psi], [Ins_psi], [Obra_psi], [PlMes_psi], [Sequencia_psi])
);
CREATE TABLE [ParamCobrancaLocalArquivo] (
    [Empresa_pcla] SMALLINT,
    [NumPadraoCobranca_pcla] INT,
    [NumLocArqBancario_pcla] INT,
    [UsrCad_pcla] VARCHAR(8),
    [DataCad_pcla] DATETIME,
    PRIMARY KEY ([Empresa_pcla], [NumLocArqBancario_pcla], [NumPadraoCobranca_pcla])
);
CREATE TABLE [ParamParcFin] (
    [NumParam_ppf] INT IDENTITY(1,1),
    [TipoCusta_ppf] INT,
    [DiaVencimento_ppf] INT,
    [Competencia_ppf] DATETIME,
    [PadraoCobrancaObra_ppf] TINYINT,
    PRIMARY KEY ([NumParam_ppf])
);
CREATE TABLE [ParamStatusCobExcluida] (
    [NumParam_psce] INT IDENTITY(1,1),
    [IdParamParcFin_psce] INT,
    [IdStatusCobranca_psce] INT,
    PRIMARY KEY ([NumParam_psce])
);
CREATE TABLE [ParamVendaFin] (
    [NumParam_pvf] INT IDENTITY(1,1),
    [Empresa_pvf] SMALLINT,
    [Obra_pvf] VARCHAR(5),
    [NumVend_pvf] INT,
    [CobrarMulta_pvf] TINYINT,
    [CobrarJurosAtr_pvf] TINYINT,
    [CobrarCorrecao_pvf] TINYINT,
    [CobrarJurosProRataPrimeiroMes_pvf] TINYINT,
    [CobrarJurosProRata_pvf] TINYINT,
    [JurosParc_pvf] NUMERIC(18,15),
    [IdHistorico_pvf] INT,
    [AmortParc_pvf] TINYINT,
    [BegEndParc_pvf] TINYINT,
    [DtJurosComJuros_pvf] TINYINT,
    [CarenciaAtraso_pvf] NUMERIC(2,0),
    [CarenciaAtrasoCorrecao_pvf] NUMERIC(2,0),
    [DtIdxParc_pvf] DATETIME,
    [IdxReaj_pvf] VARCHAR(5),
    [PorcSegJuros_pvf] NUMERIC(18,15),
    PRIMARY KEY ([NumParam_pvf])
);
CREATE TABLE [ParametroCobCertificado] (
    [Codigo_pcc] INT IDENTITY(1,1),
    [EmprPcb_pcc] SMALLINT,
    [NumPcb_pcc] INT,
    [DataValidade_pcc] DATETIME,
    [Certificado_pcc] TEXT,
    [Senha_pcc] VARCHAR(25),
    [Tipo_pcc] TINYINT,
    [DataCad_pcc] DATETIME,
    [UsrCad_pcc] VARCHAR(8),
    PRIMARY KEY ([Codigo_pcc])
);
CREATE TABLE [ParametroCobrancaObraTipoParc] (
    [TipoParc_pot] VARCHAR(3),
    [Empresa_pot] SMALLINT,
    [Obra_pot] VARCHAR(5),
    [NumPcb_pot] INT,
    [UsrCad_pot] VARCHAR(8),
    [DataCad_pot] DATETIME,
    PRIMARY KEY ([Empresa_pot], [Obra_pot], [TipoParc_pot])
);
CREATE TABLE [ParametroFolha] (
    [Num_parF] INT,
    [DescIRDep_parF] NUMERIC(18,6),
    [IsencaoIR_parF] NUMERIC(18,6),
    [AbonoSal_parF] NUMERIC(18,6),
    [PisoAbono_parF] NUMERIC(18,6),
    [MenorNota_parF] TINYINT,
    [PisoSal_parF] NUMERIC(18,6),
    [SalFamMin_parF] NUMERIC(18,6),
    [BaseFamMin_parF] NUMERIC(18,6),
    [SalFamMax_parF] NUMERIC(18,6),
    [BaseFamMax_parF] NUMERIC(18,6),
    [TipoBaseIrrf_ParF] BIT,
    [Anexos_parF] TINYINT,
    [IndFeriasDifRescisao_parF] BIT,
    [FeriasSequencia_ParF] BIT,
    [DiasAfastPerdaFerias_parF] INT,
    [VersaoESocial_parF] VARCHAR(9),
    PRIMARY KEY ([Num_parF])
);
CREATE TABLE [ParametroGeral] (
    [NumCons_pgr] INT,
    [Parametro_pgr] VARCHAR(130),
    [Tipo_pgr] TINYINT,
    [Descr_pgr] VARCHAR(250),
    [IntExtCons_pgr] TINYINT,
    [ConsParam_pgr] TINYINT,
    [Restrito_pgr] BIT,
    [MultiSelecao_pgr] BIT,
    PRIMARY KEY ([IntExtCons_pgr], [NumCons_pgr], [Parametro_pgr])
);
CREATE TABLE [ParametroRescisao] (
    [NumCapRH_pRes] INT,
    [Num_pRes] TINYINT,
    [RemuneracaoComMedia_pRes] BIT,
    [AvisoPrevioTempoServ_pRes] BIT,
    [MediasSeparadas_pRes] TINYINT,
    [DescontaFaltasFerias_pRes] BIT,
    [DescontaFaltasDecTerc_pRes] BIT,
    [CulpaReciproca_pRes] BIT,
    [PorcCulpaReciproca_pRes] NUMERIC(8,6),
    [SemValor_pRes] BIT,
    [AvisoPrevioSemMedias_pRes] BIT,
    [MultaIdeniza_pRes] BIT,
    [DataDispensaAviso_pRes] DATETIME,
    [MediasDsrSeparada_pRes] BIT,
    [AvisoPrevioDescIndeniza_pRes] BIT,
    [SabadoDiaUtil_pRes] BIT,
    [ParamDataAvisoSind_pRes] INT,
    [ValorMediasAvisoPrevio_pRes] NUMERIC(18,6),
    [QtdeMesesAvisoPrevio_pRes] NUMERIC(18,6),
    [MediasAvisoPrevioSeparado_pRes] BIT,
    [MotDesligamento_pRes] VARCHAR(2),
    PRIMARY KEY ([NumCapRH_pRes], [Num_pRes])
);
CREATE TABLE [ParametrosProjContrato] (
    [Empresa_parcont] SMALLINT,
    [CodCont_parcont] INT,
    [DataIniMed_parcont] DATETIME,
    [NumMed_parcont] INT,
    [TipoVencMed_parcont] VARCHAR(5),
    [NumPgto_parcont] INT,
    [TipoVencPgto_parcont] VARCHAR(5),
    [NumDiasPgto_parcont] VARCHAR(5),
    PRIMARY KEY ([CodCont_parcont], [Empresa_parcont])
);
CREATE TABLE [ParcCotConf] (
    [Empresa_parc] SMALLINT,
    [ObraCot_parc] VARCHAR(5),
    [NumCot_parc] INT,
    [NumSimu_parc] SMALLINT,
    [CodForn_parc] INT,
    [Parcela_parc] SMALLINT,
    [Dtvenc_parc] DATETIME,
    [ValorVenc_parc] NUMERIC(18,6),
    [NumEnt_parc] INT,
    PRIMARY KEY ([CodForn_parc], [Empresa_parc], [NumCot_parc], [NumEnt_parc], [NumSimu_parc], [ObraCot_parc], [Parcela_parc])
);
CREATE TABLE [ParcFinGerada] (
    [Empresa_pfg] SMALLINT,
    [Obra_pfg] VARCHAR(5),
    [NumVend_pfg] INT,
    [NumParc_pfg] INT,
    [NumParcGer_pfg] INT,
    [Tipo_pfg] VARCHAR(3),
    [Competencia_pfg] DATETIME,
    [DataVcto_pfg] DATETIME,
    [ValorParc_pfg] NUMERIC(18,6),
    [ValorFinAtual_pfg] NUMERIC(18,6),
    [DataCad_pfg] DATETIME,
    [DataCalc_pfg] DATETIME,
    [IdParamVendaFin_pfg] INT,
    [UsrCad_pfg] VARCHAR(8),
    PRIMARY KEY ([Empresa_pfg], [NumParcGer_pfg], [NumParc_pfg], [NumVend_pfg], [Obra_pfg], [Tipo_pfg])
);
CREATE TABLE [ParcProcDDA] (
    [Id_pdda] INT IDENTITY(1,1),
    [IdTdda_pdda] INT,
    [Empresa_pdda] SMALLINT,
    [Obra_pdda] VARCHAR(5),
    [NumProc_pdda] INT,
    [NumParc_pdda] INT,
    PRIMARY KEY ([Id_pdda])
);
CREATE TABLE [ParcProcEstornoCusto] (
    [NumCont_pest] INT,
    [NumParc_pest] SMALLINT,
    [ValorParc_pest] NUMERIC(18,6),
    [ChqNome_pest] VARCHAR(150),
    [AcrescParc_pest] NUMERIC(18,6),
    [DescParc_pest] NUMERIC(18,6),
    [DtVencParc_pest] DATETIME,
    [DtPagParc_pest] DATETIME,
    PRIMARY KEY ([NumCont_pest], [NumParc_pest])
);
CREATE TABLE [ParcProcMedicao] (
    [Empresa_Proc] SMALLINT,
    [Contrato_Proc] INT,
    [CodMed_Proc] INT,
    [Num_Proc] INT,
    [NumParc_Proc] SMALLINT,
    [DtVencParc_Proc] DATETIME,
    [DtPagParc_Proc] DATETIME,
    [ChqNome_Proc] VARCHAR(150),
    [ValorParc_Proc] NUMERIC(18,6),
    [AcrescParc_Proc] NUMERIC(18,6),
    [DescParc_Proc] NUMERIC(18,6),
    [Status_proc] TINYINT,
    [Tipo_proc] TINYINT,
    PRIMARY KEY ([CodMed_Proc], [Contrato_Proc], [Empresa_Proc], [NumParc_Proc], [Num_Proc])
);
CREATE TABLE [ParcelaClientesCobranca] (
    [Id_pcc] BIGINT IDENTITY(1,1),
    [Empresa_pcc] SMALLINT,
    [Obra_pcc] VARCHAR(5),
    [NumVend_pcc] INT,
    [NumParc_pcc] INT,
    [NumParcGer_pcc] INT,
    [TipoParc_pcc] VARCHAR(3),
    [Cliente_pcc] INT,
    PRIMARY KEY ([Id_pcc])
);
CREATE TABLE [Parcela_cot] (
    [Empresa_parc] SMALLINT,
    [NumCot_parc] INT,
    [CondPag_parc] TINYINT,
    [CodForn_parc] INT,
    [Parcela_parc] SMALLINT,
    [Dtvenc_parc] DATETIME,
    [Valorvenc_parc] NUMERIC(18,6),
    [NumEnt_parc] INT,
    PRIMARY KEY ([CodForn_parc], [CondPag_parc], [Empresa_parc], [NumCot_parc], [NumEnt_parc], [Parcela_parc])
);
CREATE TABLE [Parcelas] (
    [Tipo_par] VARCHAR(3),
    [Descricao_par] VARCHAR(15),
    [AtInat_par] TINYINT,
    [DataCad_par] DATETIME,
    [TipoPara_par] VARCHAR(3),
    [UsrCad_par] VARCHAR(8),
    [CategParc_par] TINYINT,
    [ForaIRPF_par] BIT,
    [DesconsiderarNoDescQuitacao_par] BIT,
    [DesconsiderarNoEnvioPorEmail_par] BIT,
    [DesconsiderarNoRateioCobranca_par] BIT,
    [CategMovFin_par] VARCHAR(5),
    [Financiamento_par] BIT,
    [Cap_par] VARCHAR(30),
    [TipoSerie_par] TINYINT,
    [AplicarCurvaObra_par] BIT,
    [TipoNovaParcelaParcial_par] VARCHAR(3),
    PRIMARY KEY ([Tipo_par])
);
CREATE TABLE [ParcelasCampanhaDevolvidas] (
    [ID_pcd] BIGINT IDENTITY(1,1),
    [Empresa_pcd] SMALLINT,
    [Obra_pcd] VARCHAR(5),
    [NumVend_pcd] INT,
    [NumParc_pcd] INT,
    [NumParcGer_pcd] INT,
    [Tipo_pcd] VARCHAR(3),
    [NumCd_pcd] BIGINT,
    [Grupo_pcd] INT,
    PRIMARY KEY ([ID_pcd])
);
CREATE TABLE [ParcelasCriadasNaRenegociacao] (
    [Num_pcr] BIGINT IDENTITY(1,1),
    [Empresa_pcr] SMALLINT,
    [Obra_pcr] VARCHAR(5),
    [NumVend_pcr] INT,
    [Tipo_pcr] VARCHAR(3),
    [NumParc_pcr] INT,
    [NumParcGer_pcr] INT,
    [NumVhist_pcr] INT,
    [TipoOrigem_pcr] VARCHAR(3),
    [NumParcOrigem_pcr] INT,
    [NumParcGerOrigem_pcr] INT,
    PRIMARY KEY ([Num_pcr])
);
CREATE TABLE [ParcelasMeioRecebimento] (
    [Num_Pmr] BIGINT,
    [NumMdr_Pmr] INT,
    [TipoPar_Pmr] VARCHAR(MAX),
    [Empresa_Pmr] SMALLINT,
    [Obra_Pmr] VARCHAR(MAX),
    [UsrCad_Pmr] VARCHAR(MAX),
    [DataCad_Pmr] DATETIME,
    PRIMARY KEY ([Num_Pmr])
);
CREATE TABLE [PassoWorkFlowSeq] (
    [NumPasso_pwfs] SMALLINT,
    [NumWorkflow_pwfs] SMALLINT,
    [NumVcwf_pwfs] INT,
    [Num_pwfs] INT,
    [NumSeq_pwfs] SMALLINT,
    [Caminho_pwfs] TINYINT,
    PRIMARY KEY ([NumPasso_pwfs], [NumVcwf_pwfs], [NumWorkflow_pwfs], [Num_pwfs])
);
CREATE TABLE [PassoWorkflow] (
    [NumVcwf_pwf] INT,
    [NumWorkflow_pwf] SMALLINT,
    [NumPasso_pwf] SMALLINT,
    [UsrResp_pwf] VARCHAR(8),
    [Obs_pwf] VARCHAR(500),
    [ComEmail_pwf] TINYINT,
    [TempoTermino_pwf] INT,
    [UsrCad_pwf] VARCHAR(8),
    [DataCad_pwf] DATETIME,
    [Decisao_pwf] TINYINT,
    [VisivelUAUweb_pwf] TINYINT,
    [ObsCliente_pwf] VARCHAR(500),
    [Identificador_pwf] VARCHAR(25),
    [MultiplaResposta_pwf] TINYINT,
    PRIMARY KEY ([NumPasso_pwf], [NumVcwf_pwf], [NumWorkflow_pwf])
);
CREATE TABLE [PassoWorkflowPend] (
    [NumVtwf_pwfp] INT,
    [NumPasso_pwfp] SMALLINT,
    [UsrResp_pwfp] VARCHAR(8),
    [Obs_pwfp] VARCHAR(500),
    [ComEmail_pwfp] TINYINT,
    [TempoTermino_pwfp] INT,
    [Decisao_pwfp] TINYINT,
    [QuemRPen_pwfp] VARCHAR(8),
    [QdoLPen_pwfp] DATETIME,
    [NumPen_pwfp] SMALLINT,
    [VisivelUAUweb_pwfp] TINYINT,
    [ObsCliente_pwfp] VARCHAR(500),
    [Identificador_pwfp] VARCHAR(25),
    [MultiplaResposta_pwfp] TINYINT,
    PRIMARY KEY ([NumPasso_pwfp], [NumVtwf_pwfp])
);
CREATE TABLE [PassoWorkflowPendRespostas] (
    [NumResp_pwpr] INT,
    [NumVtwf_pwpr] INT,
    [NumPasso_pwpr] SMALLINT,
    [TipoResp_pwpr] TINYINT,
    [DescrResp_pwpr] VARCHAR(30),
    [CadCateg_pwpr] VARCHAR(30),
    [CategVinculada_pwpr] TINYINT,
    PRIMARY KEY ([NumPasso_pwpr], [NumResp_pwpr], [NumVtwf_pwpr], [TipoResp_pwpr])
);
CREATE TABLE [PassoWorkflowRespostas] (
    [NumVcwf_pwr] INT,
    [NumWorkflow_pwr] SMALLINT,
    [NumPasso_pwr] SMALLINT,
    [NumResp_pwr] SMALLINT,
    [TipoResp_pwr] TINYINT,
    [CodCateg_pwr] VARCHAR(30),
    [CategVinculada_pwr] TINYINT,
    [DataCad_pwr] DATETIME,
    [UsrCad_pwr] VARCHAR(8),
    PRIMARY KEY ([NumPasso_pwr], [NumResp_pwr], [NumVcwf_pwr], [NumWorkflow_pwr], [TipoResp_pwr])
);
CREATE TABLE [PassoWorkflowSeqPend] (
    [NumVtwf_pwsp] INT,
    [NumPasso_pwsp] SMALLINT,
    [Num_pwsp] INT,
    [NumSeq_pwsp] SMALLINT,
    [Caminho_pwsp] TINYINT,
    PRIMARY KEY ([NumPasso_pwsp], [NumVtwf_pwsp], [Num_pwsp])
);
CREATE TABLE [PastaEstrutCons] (
    [NumPasta_pec] INT,
    [TipoPasta_pec] TINYINT,
    [NumEtc_pec] INT,
    [UsrCad_pec] VARCHAR(8),
    [DataCad_pec] DATETIME,
    [IntExtEstrut_pec] TINYINT,
    [IntExtPasta_pec] TINYINT,
    PRIMARY KEY ([IntExtEstrut_pec], [IntExtPasta_pec], [NumEtc_pec], [NumPasta_pec], [TipoPasta_pec])
);
CREATE TABLE [PastasConsulta] (
    [Num_pst] INT,
    [Tipo_pst] TINYINT,
    [NumPastaPai_pst] INT,
    [TipoPastaPai_pst] TINYINT,
    [Descr_pst] VARCHAR(50),
    [UsrCad_pst] VARCHAR(8),
    [DataCad_pst] DATETIME,
    [IntExt_pst] TINYINT,
    [IntExtPastaPai_pst] TINYINT,
    PRIMARY KEY ([IntExt_pst], [Num_pst], [Tipo_pst])
);
CREATE TABLE [PatrimonioDepreciacao] (
    [DataInicio_PatDep] DATETIME,
    [NumPat_PatDep] INT,
    [DataTermino_PatDep] DATETIME,
    [Valor_PatDep] NUMERIC(18,6),
    [ValorManut_PatDep] NUMERIC(18,6),
    [ValorTotal_PatDep] NUMERIC(19,6),
    [NumMnt_PatDep] INT,
    [UsrCad_PatDep] VARCHAR(8),
    [DataCad_PatDep] DATETIME,
    [UsrAlt_PatDep] VARCHAR(8),
    [DataAlt_PatDep] DATETIME,
    [Observacao_PatDep] VARCHAR(500),
    [Anexos_PatDep] TINYINT,
    [Taxa_PatDep] NUMERIC(18,6),
    [Prazo_PatDep] TINYINT,
    PRIMARY KEY ([DataInicio_PatDep], [DataTermino_PatDep], [NumPat_PatDep])
);
CREATE TABLE [PatrimonioHorasServ] (
    [Num_phs] INT IDENTITY(1,1),
    [Empresa_phs] SMALLINT,
    [Obra_phs] VARCHAR(5),
    [NumPat_phs] INT,
    [Item_phs] VARCHAR(50),
    [Contrato_phs] INT,
    [Produto_phs] INT,
    [Serv_phs] VARCHAR(10),
    [Data_phs] DATETIME,
    [Horas_phs] VARCHAR(5),
    PRIMARY KEY ([Num_phs])
);
CREATE TABLE [Pedidos] (
    [Empresa_ped] SMALLINT,
    [Obra_ped] VARCHAR(5),
    [Cod_ped] INT,
    [DtPedido_ped] DATETIME,
    [Quem_ped] VARCHAR(8),
    [Tipo_ped] TINYINT,
    [ObsPedido_ped] NTEXT,
    [Anexos_ped] TINYINT,
    [CasaDecQtde_Ped] TINYINT,
    [CasaDecPreco_Ped] TINYINT,
    [Origem_ped] TINYINT
);
CREATE TABLE [PedidosRecebimento] (
    [Num_pr] BIGINT IDENTITY(1,1),
    [Empresa_pr] SMALLINT,
    [Obra_pr] VARCHAR(5),
    [NumVend_pr] INT,
    [NumParc_pr] INT,
    [Tipo_pr] VARCHAR(3),
    [NumParcGer_pr] INT,
    [DataCalculo_pr] DATETIME,
    [ValorReajustado_pr] NUMERIC(18,6),
    [DataVenc_pr] DATETIME,
    [NumPedido_pr] INT,
    [Status_pr] INT,
    [NumProduto_pr] INT,
    [Referencia_pr] VARCHAR(50),
    [Modalidade_pr] SMALLINT,
    [MaxParcelamento_pr] SMALLINT,
    [Adquirente_pr] SMALLINT,
    [DataCad_pr] DATETIME,
    [UsrCad_pr] VARCHAR(8),
    [DataCancel_pr] DATETIME,
    [UsrCancel_pr] VARCHAR(8),
    [NumEst_pr] SMALLINT,
    [ValorDesc_pr] NUMERIC(18,6),
    [PartePac_pr] BIT,
    [Antecipacao_pr] BIT,
    [Origem_pr] TINYINT,
    [ValorTot_pr] NUMERIC(18,6),
    PRIMARY KEY ([Num_pr])
);
CREATE TABLE [PendenTemp] (
    [Cont_Pent] INT,
    [QuemR_pent] VARCHAR(8),
    [DtAviso_pent] DATETIME,
    [HrAviso_pent] DATETIME,
    [Desc_pent] VARCHAR(5000),
    [Status_pent] TINYINT,
    PRIMARY KEY ([Cont_Pent], [QuemR_pent])
);
CREATE TABLE [Pendencia] (
    [QuemR_Pen] VARCHAR(8),
    [QdoL_pen] DATETIME,
    [Num_pen] SMALLINT,
    [Desc_pen] VARCHAR(5000),
    [QuemL_pen] VARCHAR(8),
    [QdoR_pen] DATETIME,
    [DtPrev_pen] DATETIME,
    [Status_pen] TINYINT,
    [ComEmail_pen] TINYINT,
    [NumDoc_pen] VARCHAR(100),
    [Empresa_pen] SMALLINT,
    [DtAviso_pen] DATETIME,
    [HrAviso_pen] DATETIME,
    [CodCateg_pen] VARCHAR(30),
    [Obs_pen] VARCHAR(1000),
    [DataAtivacao_pen] DATETIME,
    PRIMARY KEY ([Num_pen], [QdoL_pen], [QuemR_Pen])
);
CREATE TABLE [PendenciaFinanceiraHCMPagamento] (
    [Num_pfhp] INT IDENTITY(1,1),
    [NumPfh_pfhp] INT,
    [NumPfhr_pfhp] INT,
    [EmpresaProc_pfhp] SMALLINT,
    [ObraProc_pfhp] VARCHAR(5),
    [NumProc_pfhp] INT,
    [CodForn_pfhp] INT,
    [EmpresaBanco_pfhp] SMALLINT,
    [NumeroBanco_pfhp] SMALLINT,
    [ContaBanco_pfhp] VARCHAR(20),
    [ConvenioConta_pfhp] VARCHAR(25),
    [TipoChq_pfhp] VARCHAR(20),
    [FormaPgto_pfhp] VARCHAR(15),
    [TipoPgto_pfhp] TINYINT,
    [Grupo_pfhp] INT,
    [NossoNumero_pfhp] VARCHAR(30),
    PRIMARY KEY ([Num_pfhp])
);
CREATE TABLE [PendenciaObs] (
    [Num_pdo] INT,
    [QuemRPen_pdo] VARCHAR(8),
    [QdoLPen_pdo] DATETIME,
    [NumPen_pdo] SMALLINT,
    [UsrCad_pdo] VARCHAR(8),
    [Obs_pdo] NTEXT,
    [DataCad_pdo] DATETIME,
    [VisivelUAUweb_pdo] TINYINT,
    [Tipo_pdo] TINYINT,
    PRIMARY KEY ([NumPen_pdo], [Num_pdo], [QdoLPen_pdo], [QuemRPen_pdo])
);
CREATE TABLE [PendenciaPassoWorkflowPendRespostas] (
    [NumResp_ppwpr] INT,
    [NumVtwf_ppwpr] INT,
    [NumPasso_ppwpr] SMALLINT,
    [TipoResp_ppwpr] TINYINT,
    [QuemRPen_ppwpr] VARCHAR(8),
    [QdoLPen_ppwpr] DATETIME,
    [NumPen_ppwpr] SMALLINT,
    PRIMARY KEY ([NumPasso_ppwpr], [NumPen_ppwpr], [NumResp_ppwpr], [NumVtwf_ppwpr], [QdoLPen_ppwpr], [QuemRPen_ppwpr], [TipoResp_ppwpr])
);
CREATE TABLE [PergFormulario] (
    [Num_PergForm] SMALLINT,
    [NumForm_PergForm] SMALLINT,
    [Descr_PergForm] VARCHAR(500),
    [TipoResp_PergForm] TINYINT,
    [TipoObjeto_PergForm] TINYINT,
    [NumColunas_PergForm] TINYINT,
    [Ordem_PergForm] SMALLINT,
    PRIMARY KEY ([NumForm_PergForm], [Num_PergForm])
);
CREATE TABLE [Perguntas] (
    [Num_Perg] SMALLINT,
    [Descr_Perg] VARCHAR(500),
    [TipoResp_Perg] SMALLINT,
    [DataCad_Perg] DATETIME,
    [UsrCad_Perg] VARCHAR(8),
    [DataAlt_Perg] DATETIME,
    [UsrAlt_Perg] VARCHAR(8),
    PRIMARY KEY ([Num_Perg])
);
CREATE TABLE [PeriodoSet] (
    [NumCatSet_Per] INT,
    [Mes_Per] DATETIME,
    [Valor_Per] NUMERIC(18,6),
    [NumBloco_Per] INT,
    [Porc_Per] NUMERIC(18,15),
    PRIMARY KEY ([Mes_Per], [NumBloco_Per], [NumCatSet_Per])
);
CREATE TABLE [PermAcessoEstrutCons] (
    [Usuario_paetc] VARCHAR(8),
    [NumPasta_paetc] INT,
    [TipoPasta_paetc] TINYINT,
    [NumEtc_paetc] INT,
    [IntExtEstrut_paetc] TINYINT,
    [IntExtPasta_paetc] TINYINT,
    [UsrCad_paetc] VARCHAR(8),
    [DataCad_paetc] DATETIME,
    PRIMARY KEY ([IntExtEstrut_paetc], [IntExtPasta_paetc], [NumEtc_paetc], [NumPasta_paetc], [TipoPasta_paetc], [Usuario_paetc])
);
CREATE TABLE [PersoCap] (
    [Empresa_per] SMALLINT,
    [Cap_per] VARCHAR(30),
    [ProvReal_per] VARCHAR(1),
    [Etapa_per] VARCHAR(1),
    [CredDeb_per] VARCHAR(1),
    [EspObrBcoFor_per] VARCHAR(1),
    [Compl_per] VARCHAR(45),
    [HistPadrao_per] VARCHAR(50),
    [Anexos_Per] TINYINT,
    [Ano_Per] SMALLINT,
    [CodId_per] BIGINT IDENTITY(1,1),
    PRIMARY KEY ([Ano_Per], [Cap_per], [CodId_per], [CredDeb_per], [Empresa_per], [Etapa_per], [ProvReal_per])
);
CREATE TABLE [PesBanco] (
    [Pes_pcb] INT,
    [Banco_pcb] SMALLINT,
    [Agencia_pcb] VARCHAR(10),
    [Conta_pcb] VARCHAR(20),
    [Padrao_pcb] TINYINT,
    [NomeAg_pcb] VARCHAR(30),
    [TipoConta_pcb] TINYINT,
    [DebitoAutomatico_pcb] BIT,
    PRIMARY KEY ([Agencia_pcb], [Banco_pcb], [Conta_pcb], [Pes_pcb])
);
CREATE TABLE [PesBem] (
    [Cod_pb] INT,
    [Seq_pb] TINYINT,
    [Descr_pb] VARCHAR(500),
    [Tipo_pb] TINYINT,
    [Valor_pb] NUMERIC(18,6),
    [Moeda_pb] VARCHAR(5),
    [Codigo_pb] VARCHAR(50),
    [Anexos_pb] TINYINT,
    PRIMARY KEY ([Cod_pb], [Seq_pb])
);
CREATE TABLE [PesConj] (
    [Cod_pc] INT,
    [Nome_pc] VARCHAR(150),
    [Dtcas_pc] DATETIME,
    [Dtnasc_pc] DATETIME,
    [Profis_pc] VARCHAR(20),
    [Serv_pc] VARCHAR(50),
    [Cargo_pc] VARCHAR(20),
    [Renda_pc] NUMERIC(18,6),
    [Moeda_pc] VARCHAR(5),
    [Cpf_pc] VARCHAR(14),
    [Fone_pc] VARCHAR(10),
    [Ramal_pc] VARCHAR(4),
    [Doc_pc] VARCHAR(15),
    [Tdoc_pc] VARCHAR(10),
    [Dtdoc_pc] DATETIME,
    [RegimeCasam_pc] TINYINT,
    [Ci_pc] VARCHAR(21),
    [Nacion_pc] VARCHAR(15),
    [OrgExp_pc] VARCHAR(10),
    [Naturalid_pc] VARCHAR(40),
    [DataExp_pc] DATETIME,
    PRIMARY KEY ([Cod_pc])
);
CREATE TABLE [PesEndereco] (
    [CodPes_pend] INT,
    [Tipo_pend] TINYINT,
    [Endereco_pend] VARCHAR(100),
    [Bairro_pend] VARCHAR(100),
    [Cidade_pend] VARCHAR(50),
    [UF_pend] VARCHAR(5),
    [CEP_pend] VARCHAR(8),
    [NumEnd_pend] VARCHAR(20),
    [ComplEndereco_pend] VARCHAR(80),
    [ReferEnd_pend] VARCHAR(80),
    [Proprio_pend] TINYINT,
    [NumCid_pend] INT,
    [NumBrr_pend] INT,
    [NumLogr_pend] INT,
    [CodEmp_pend] INT,
    [NomeEmp_pend] VARCHAR(50),
    [TipoEndEmp_pend] TINYINT,
    PRIMARY KEY ([CodPes_pend], [Tipo_pend])
);
CREATE TABLE [PesFisDeficiencia] (
    [Codigo_PesDef] INT,
    [Fisica_PesDef] BIT,
    [Auditiva_PesDef] BIT,
    [Visual_PesDef] BIT,
    [Mental_PesDef] BIT,
    [Intelectual_PesDef] BIT,
    [Reabilitado_PesDef] BIT,
    [Observacao_PesDef] VARCHAR(255),
    [DtAlt_PesDef] DATETIME,
    [UsrAlt_PesDef] VARCHAR(8),
    PRIMARY KEY ([Codigo_PesDef])
);
CREATE TABLE [PesFiscal] (
    [CodPes_pfis] INT,
    [ReterPIS_pfis] BIT,
    [ReterCOFINS_pfis] BIT,
    [ReterIR_pfis] BIT,
    [ReterINSS_pfis] BIT,
    [ReterISS_pfis] BIT,
    [ReterCSLL_pfis] BIT,
    [SubstitutoTributario_pfis] BIT,
    [IndDesFolhaCPRB_pfis] BIT,
    [TipoContribuinteICMS_pfis] TINYINT,
    [ConsumidorFinal_pfis] BIT,
    PRIMARY KEY ([CodPes_pfis])
);
CREATE TABLE [PesHash] (
    [Cod_PHash] INT IDENTITY(1,1),
    [TabOrigem_PHash] VARCHAR(100),
    [Campo_PHash] VARCHAR(100),
    [Valor_PHash] VARCHAR(2048),
    [UsrCad_PHash] VARCHAR(8),
    [DtCad_PHash] DATETIME,
    [CodPes_PHash] INT,
    [NumPpt_PHash] INT,
    PRIMARY KEY ([Cod_PHash])
);
CREATE TABLE [PesJur] (
    [Cod_pj] INT,
    [Contato_pj] VARCHAR(30),
    [Contato2_pj] VARCHAR(30),
    [InsSuframa_pj] VARCHAR(9),
    [Natureza_pj] TINYINT,
    [OptanteSimples_pj] BIT,
    [ANS_pj] VARCHAR(6),
    PRIMARY KEY ([Cod_pj])
);
CREATE TABLE [PesLogAudit] (
    [Cod_PLog] INT IDENTITY(1,1),
    [Origem_PLog] VARCHAR(250),
    [UsrCad_PLog] VARCHAR(8),
    [CodPes_PLog] INT,
    [DtCad_PLog] DATETIME,
    [Acao_PLog] TINYINT,
    [CodProspect_PLog] INT,
    [CodClgpd_Plog] INT,
    PRIMARY KEY ([Cod_PLog])
);
CREATE TABLE [PesSGQ] (
    [CodPessoas_pes] INT,
    [QualiFor_pes] TINYINT,
    [Audi_pes] TINYINT,
    [Emp_pes] SMALLINT,
    [Funcionario_Pes] BIT,
    [Cliente_pes] BIT,
    [Fornecedor_pes] BIT,
    PRIMARY KEY ([CodPessoas_pes], [Emp_pes])
);
CREATE TABLE [PesTel] (
    [Pes_tel] INT,
    [Fone_tel] VARCHAR(11),
    [Ddd_tel] VARCHAR(4),
    [Ram_tel] VARCHAR(50),
    [Tipo_tel] TINYINT,
    [Principal_tel] TINYINT,
    PRIMARY KEY ([Ddd_tel], [Fone_tel], [Pes_tel])
);
CREATE TABLE [PesVenda] (
    [CodPes_pven] INT,
    [RecebeBoletoCorreio_pven] BIT,
    [RecebeBoletoEmail_pven] BIT,
    PRIMARY KEY ([CodPes_pven])
);
CREATE TABLE [PessoaChavePix] (
    [Num_pespix] INT IDENTITY(1,1),
    [CodPes_pespix] INT,
    [TipoChave_pespix] TINYINT,
    [Chave_pespix] VARCHAR(77),
    [DataCad_pespix] DATETIME,
    [UsrCad_pespix] VARCHAR(8),
    [AtInat_pespix] TINYINT,
    [Padrao_pespix] TINYINT,
    PRIMARY KEY ([Num_pespix])
);
CREATE TABLE [PessoaServicoFiscal] (
    [NumCsf_psf] INT,
    [CodPes_psf] INT,
    PRIMARY KEY ([CodPes_psf], [NumCsf_psf])
);
CREATE TABLE [Pessoas] (
    [Cod_pes] INT,
    [Nome_pes] VARCHAR(150),
    [Tipo_pes] TINYINT,
    [Cpf_pes] VARCHAR(14),
    [Dtcad_pes] DATETIME,
    [Dtnasc_pes] DATETIME,
    [IntExt_pes] TINYINT,
    [UsrCad_pes] VARCHAR(8),
    [UsrAlt_pes] VARCHAR(8),
    [Status_pes] TINYINT,
    [Tratamento_pes] VARCHAR(50),
    [Email_pes] VARCHAR(400),
    [EndWWW_pes] VARCHAR(255),
    [Matricula_Pes] VARCHAR(15),
    [AtInat_pes] TINYINT,
    [DataAlt_pes] DATETIME,
    [NomeFant_Pes] VARCHAR(150),
    [Anexos_pes] TINYINT,
    [InscrMunic_pes] VARCHAR(30),
    [Inscrest_pes] VARCHAR(30),
    [Login_pes] VARCHAR(30),
    [Senha_pes] VARCHAR(15),
    [CNAE_pes] VARCHAR(8),
    [DataCadPortal_pes] DATETIME,
    [CadastradoPrefeituraGyn_pes] BIT,
    [HabilitadoRiscoSacado_pes] BIT,
    [CEI_Pes] VARCHAR(12),
    [IntegradoEDI_pes] INT,
    [BloqueioLgpd_Pes] INT,
    PRIMARY KEY ([Cod_pes])
);
CREATE TABLE [PessoasDoc] (
    [CodPes_Doc] INT,
    [Tipo_Doc] TINYINT,
    [Registro_Doc] VARCHAR(25),
    [OrgaoEmissor_Doc] VARCHAR(20),
    [CodNacao_Doc] VARCHAR(5),
    [UF_Doc] VARCHAR(5),
    [DataEmissao_Doc] DATETIME,
    [DataValidade_Doc] DATETIME,
    [Categoria_Doc] VARCHAR(5),
    [ZonaEleit_Doc] VARCHAR(3),
    [Secao_Doc] VARCHAR(10),
    [TipoEntClasse_Doc] SMALLINT,
    [SeqConselho_Doc] VARCHAR(50),
    [DataAlt_Doc] DATETIME,
    [UsrAlt_Doc] VARCHAR(8),
    PRIMARY KEY ([CodPes_Doc], [Tipo_Doc])
);
CREATE TABLE [PessoasRNE] (
    [CodPes_Rne] INT,
    [RegEstrangeiro_Rne] VARCHAR(14),
    [OrgaoEmissor_Rne] VARCHAR(20),
    [DataExpedicao_Rne] DATETIME,
    [DataChegadaEstrangeiro_Rne] DATETIME,
    [DataNaturEstrangeiro_Rne] DATETIME,
    [PortariaNaturalizacao_Rne] NUMERIC(16,0),
    [CasadoBrasileiro_Rne] BIT,
    [FilhoBrasileiro_Rne] BIT,
    [NacaoOrigem_Rne] VARCHAR(5),
    [DataAlt_Rne] DATETIME,
    [UsrAlt_Rne] VARCHAR(8),
    [NumCid_Rne] INT,
    [TmpResidImigrante_Rne] TINYINT,
    [CondIngImigrante_Rne] TINYINT,
    PRIMARY KEY ([CodPes_Rne])
);
CREATE TABLE [PessoasVinculoHCM] (
    [Num_pvh] INT IDENTITY(1,1),
    [CodPes_pvh] INT,
    [EmpresaHCM_pvh] SMALLINT,
    [TipoHCM_pvh] TINYINT,
    [NumCadHCM_pvh] INT,
    [UsrAlteracao_pvh] VARCHAR(8),
    [DtAlteracao_pvh] DATETIME,
    PRIMARY KEY ([Num_pvh])
);
CREATE TABLE [PessoasVinculoHCMDep] (
    [Num_pvhd] INT IDENTITY(1,1),
    [NumPvh_pvhd] INT,
    [CodPes_pvhd] INT,
    [CodDepHCM_pvhd] INT,
    PRIMARY KEY ([NumPvh_pvhd], [Num_pvhd])
);
CREATE TABLE [PixApiCob] (
    [Id_Pac] BIGINT IDENTITY(1,1),
    [NumBanco_Pac] SMALLINT,
    [MetodoREST_Pac] VARCHAR(20),
    [UrlAPI_Pac] VARCHAR(200),
    [VersaoAPI_Pac] VARCHAR(3),
    [NomeRequisicao_Pac] VARCHAR(30),
    [Ambiente_Pac] BIT,
    PRIMARY KEY ([Id_Pac])
);
CREATE TABLE [PixParametroCob] (
    [Empresa_Ppc] SMALLINT,
    [Num_Ppc] INT,
    [UrlWebhook_Ppc] VARCHAR(500),
    [CorFundoCobImpressa_Ppc] VARCHAR(7),
    [CorFonteCobImpressa_Ppc] VARCHAR(7),
    [LogoBase64_Ppc] TEXT,
    [YourClientId_Ppc] VARCHAR(70),
    [YourClientSecret_Ppc] VARCHAR(70),
    [Ambiente_Ppc] BIT,
    [Banco_Ppc] SMALLINT,
    [Conta_Ppc] VARCHAR(20),
    [Chave_Ppc] VARCHAR(77),
    [NumPadraoEmail_Ppc] SMALLINT,
    [CertificadoDigitalP12_Ppc] TEXT,
    [DataCriacaoCert_Ppc] DATETIME,
    [TokenCertificado_Ppc] TEXT,
    [UsrCadCertificado_Ppc] VARCHAR(8),
    [DiasExpiracaoPix_Ppc] INT,
    [DataAtualizacaoCert_Ppc] DATETIME,
    PRIMARY KEY ([Empresa_Ppc], [Num_Ppc])
);
CREATE TABLE [PixStatusCob] (
    [Id_Pixsc] SMALLINT,
    [Descricao_Pixsc] VARCHAR(100),
    [StatusBacen_Pixsc] VARCHAR(31),
    PRIMARY KEY ([Id_Pixsc])
);
CREATE TABLE [PixTransacaoCobParcelas] (
    [Id_ptcp] BIGINT IDENTITY(1,1),
    [Id_Ptc] BIGINT,
    [Obra_Ptcp] VARCHAR(5),
    [NumVend_Ptcp] INT,
    [NumParc_Ptcp] INT,
    [Tipo_Ptcp] VARCHAR(3),
    [NumParcGer_Ptcp] INT,
    [Empresa_Ptcp] INT,
    [DataVencimento_Ptcp] DATETIME,
    [ValorParcela_Ptcp] NUMERIC(18,6),
    [Antecipacao_Ptcp] BIT,
    [ValorAcrecimo_Ptcp] NUMERIC(18,6),
    [ValorDesconto_Ptcp] NUMERIC(18,6),
    PRIMARY KEY ([Id_ptcp])
);
CREATE TABLE [PixTransacaoCobParcelasProposta] (
    [Id_Ptcpp] BIGINT IDENTITY(1,1),
    [IdPtc_Ptcpp] BIGINT,
    [NumProp_Ptcpp] INT,
    [NumParc_Ptcpp] INT,
    [Tipo_Ptcpp] VARCHAR(3),
    [NumParcGer_Ptcpp] INT,
    [Empresa_Ptcpp] SMALLINT,
    [DataVencimento_Ptcpp] DATETIME,
    [ValorParcela_Ptcpp] NUMERIC(18,6),
    [Antecipacao_Ptcpp] BIT,
    [ValorAcrescimo_Ptcpp] NUMERIC(18,6),
    [ValorDesconto_Ptcpp] NUMERIC(18,6),
    PRIMARY KEY ([Id_Ptcpp])
);
CREATE TABLE [PlanInsumoPadrao] (
    [CodIns_pi] VARCHAR(10),
    [NumPlt_pi] INT,
    [NumPpl_pi] INT,
    [AtInat_pi] TINYINT,
    [UsrAlt_pi] VARCHAR(8),
    [DataAlt_pi] DATETIME,
    [Unid_pi] VARCHAR(5),
    PRIMARY KEY ([CodIns_pi], [NumPlt_pi], [NumPpl_pi])
);
CREATE TABLE [PlanProd] (
    [Empresa_ppl] SMALLINT,
    [Obra_ppl] VARCHAR(MAX),
    [Prod_ppl] INT,
    [Contrato_ppl] INT,
    [Item_ppl] VARCHAR(MAX),
    [Dini_ppl] DATETIME,
    [Dfim_ppl] DATETIME,
    [Descricao_ppl] VARCHAR(MAX),
    [Unid_ppl] VARCHAR(MAX),
    [Qtde_ppl] FLOAT,
    [QtdeVen_ppl] FLOAT,
    [Controle_ppl] TINYINT,
    [Tipo_ppl] VARCHAR(MAX),
    [CodPes_ppl] INT,
    [Anexos_ppl] TINYINT,
    [PorcentComissao_ppl] FLOAT,
    [CatProd_ppl] VARCHAR(MAX),
    [ProdutoRateioPadrao_ppl] BIT,
    [AtInat_ppl] TINYINT,
    [NumPadrao_ppl] INT,
    PRIMARY KEY ([Empresa_ppl], [Obra_ppl], [Prod_ppl])
);
CREATE TABLE [PlanProdPadrao] (
    [Num_ppl] INT IDENTITY(1,1),
    [Prod_ppl] INT,
    [Contrato_ppl] INT,
    [Item_ppl] VARCHAR(50),
    [Dini_ppl] DATETIME,
    [Dfim_ppl] DATETIME,
    [Descricao_ppl] VARCHAR(255),
    [Unid_ppl] VARCHAR(5),
    [Qtde_ppl] NUMERIC(18,6),
    [QtdeVen_ppl] NUMERIC(18,6),
    [Controle_ppl] TINYINT,
    [Tipo_ppl] VARCHAR(1),
    [CodPes_ppl] INT,
    [Anexos_ppl] TINYINT,
    [PorcentComissao_ppl] NUMERIC(18,6),
    [CatProd_ppl] VARCHAR(30),
    [ProdutoRateioPadrao_ppl] BIT,
    [AtInat_ppl] TINYINT,
    PRIMARY KEY ([Num_ppl])
);
CREATE TABLE [PlanRecProd] (
    [Empresa_pr] SMALLINT,
    [Obra_pr] VARCHAR(5),
    [Mes_pr] DATETIME,
    [Prod_pr] INT,
    [Contrato_pr] INT,
    [Venda_pr] INT,
    [DtVen_Pr] DATETIME,
    [Plano_pr] VARCHAR(6),
    [TipoParc_Pr] VARCHAR(3),
    [Parcela_pr] SMALLINT,
    [Data_Pr] DATETIME,
    [Valor_Pr] NUMERIC(18,6),
    [ValorReaj_Pr] NUMERIC(18,6),
    PRIMARY KEY ([Contrato_pr], [DtVen_Pr], [Empresa_pr], [Mes_pr], [Obra_pr], [Parcela_pr], [Plano_pr], [Prod_pr], [TipoParc_Pr], [Venda_pr])
);
CREATE TABLE [PlanServ] (
    [Empresa_pls] SMALLINT,
    [Obra_pls] VARCHAR(5),
    [Item_pls] VARCHAR(50),
    [Mes_pls] DATETIME,
    [Serv_pls] VARCHAR(10),
    [Prod_pls] INT,
    [Contrato_pls] INT,
    [Qdade_pls] NUMERIC(18,6),
    [Dini_pls] DATETIME,
    [Dfim_pls] DATETIME,
    [Anexos_pls] TINYINT,
    PRIMARY KEY ([Contrato_pls], [Empresa_pls], [Item_pls], [Mes_pls], [Obra_pls], [Prod_pls], [Serv_pls])
);
CREATE TABLE [PlanTotal] (
    [Empresa_plt] SMALLINT,
    [Obra_plt] VARCHAR(5),
    [Item_plt] VARCHAR(50),
    [Serv_plt] VARCHAR(10),
    [Prod_plt] INT,
    [Contrato_plt] INT,
    [Id_plt] INT,
    [Descr_plt] VARCHAR(255),
    [CodGrupo_plt] VARCHAR(30),
    [G1g2_plt] TINYINT,
    [DataIni_plt] DATETIME,
    [DataFim_plt] DATETIME,
    [ProdEq_plt] NUMERIC(18,6),
    [Custo_plt] VARCHAR(1),
    [Anexos_plt] TINYINT,
    [Qtde_plt] NUMERIC(18,6),
    [Unid_plt] VARCHAR(5),
    [RateioCRD_plt] BIT,
    [ValidarCusto_plt] BIT,
    [TipoControle_plt] TINYINT,
    [Integrado_plt] BIT,
    [CodExternoInteg_plt] VARCHAR(20),
    [AtInat_plt] TINYINT,
    [TransfEntreInsumos_plt] TINYINT,
    PRIMARY KEY ([Contrato_plt], [Empresa_plt], [Item_plt], [Obra_plt], [Prod_plt], [Serv_plt])
);
CREATE TABLE [PlanTotalPadrao] (
    [Num_plt] INT IDENTITY(1,1),
    [NumPpl_plt] INT,
    [Item_plt] VARCHAR(MAX),
    [Serv_plt] VARCHAR(MAX),
    [Id_plt] INT,
    [Descr_plt] VARCHAR(MAX),
    [G1g2_plt] TINYINT,
    [DataIni_plt] DATETIME,
    [DataFim_plt] DATETIME,
    [ProdEq_plt] FLOAT,
    [Custo_plt] VARCHAR(MAX),
    [Anexos_plt] TINYINT,
    [Qtde_plt] FLOAT,
    [Unid_plt] VARCHAR(MAX),
    [RateioCRD_plt] BIT,
    [ValidarCusto_plt] BIT,
    [TipoControle_plt] TINYINT,
    [Integrado_plt] BIT,
    [CodExternoInteg_plt] VARCHAR(MAX),
    [AtInat_plt] TINYINT,
    PRIMARY KEY ([Num_plt])
);
CREATE TABLE [PlanVen] (
    [Empresa_plv] SMALLINT,
    [Obra_plv] VARCHAR(5),
    [Mes_plv] DATETIME,
    [Prod_plv] INT,
    [Contrato_plv] INT,
    [Qdade_plv] NUMERIC(18,6),
    [Dini_plv] DATETIME,
    [Dfim_plv] DATETIME,
    PRIMARY KEY ([Contrato_plv], [Empresa_plv], [Mes_plv], [Obra_plv], [Prod_plv])
);
CREATE TABLE [PlanilhaAcServico] (
    [Empresa_pas] SMALLINT,
    [Obra_pas] VARCHAR(5),
    [NumOrca_pas] INT,
    [Serv_pas] VARCHAR(10),
    [Item_pas] VARCHAR(50),
    [Periodo_pas] DATETIME,
    [Num_pas] INT,
    [Qtde_pas] NUMERIC(18,6),
    [DataCad_pas] DATETIME,
    [UsrCad_pas] VARCHAR(8),
    [Sequencia_pas] VARCHAR(20),
    [CodExternoInteg_pas] VARCHAR(20),
    [OrigemOrc_pas] BIT,
    PRIMARY KEY ([Empresa_pas], [Item_pas], [NumOrca_pas], [Num_pas], [Obra_pas], [Periodo_pas], [Serv_pas])
);
CREATE TABLE [PlanilhaCInsOrca] (
    [Empresa_PlaCIo] SMALLINT,
    [Obra_PlaCIo] VARCHAR(5),
    [NumOrca_PlaCIo] INT,
    [Item_PlaCIo] VARCHAR(50),
    [Comp_PlaCIo] VARCHAR(10),
    [Ins_PlaCIo] VARCHAR(10),
    [DMT_PlaCIo] NUMERIC(22,10),
    PRIMARY KEY ([Comp_PlaCIo], [Empresa_PlaCIo], [Ins_PlaCIo], [Item_PlaCIo], [NumOrca_PlaCIo], [Obra_PlaCIo])
);
CREATE TABLE [PlanilhaCInsOrcaGe] (
    [Empresa_PlaCIO] SMALLINT,
    [Obra_PlaCIO] VARCHAR(5),
    [NumOrca_PlaCIO] INT,
    [Item_PlaCIO] VARCHAR(50),
    [Comp_PlaCIO] VARCHAR(10),
    [Ins_PlaCIO] VARCHAR(10),
    [DMT_PlaCIO] NUMERIC(22,10),
    [NumGe_PlaCIO] BIGINT,
    PRIMARY KEY ([Comp_PlaCIO], [Empresa_PlaCIO], [Ins_PlaCIO], [Item_PlaCIO], [NumGe_PlaCIO], [NumOrca_PlaCIO], [Obra_PlaCIO])
);
CREATE TABLE [PlanilhaCronograma] (
    [Empresa_plm] SMALLINT,
    [Obra_plm] VARCHAR(5),
    [NumOrca_plm] INT,
    [Serv_plm] VARCHAR(10),
    [Item_plm] VARCHAR(50),
    [Periodo_plm] DATETIME,
    [Qtde_plm] NUMERIC(18,6)
);
CREATE TABLE [PlanoContas] (
    [NumMsc_plc] SMALLINT,
    [Conta_plc] VARCHAR(25),
    [ResCnt_plc] VARCHAR(60),
    [Desc_plc] VARCHAR(50),
    [Tipo_plc] TINYINT,
    [Anexos_plc] TINYINT,
    [ContaReduz_plc] INT,
    [Ano_plc] SMALLINT,
    [ContaReferencial_plc] VARCHAR(50),
    [NaturezaSPEDContabil_plc] VARCHAR(2),
    PRIMARY KEY ([NumMsc_plc], [Conta_plc], [Ano_plc])
);
CREATE TABLE [PlanoContasProxAno] (
    [Ano_ppa] SMALLINT,
    [NumMsc_ppa] SMALLINT,
    [ContaPlc_ppa] VARCHAR(25),
    [Empresa_ppa] SMALLINT,
    [ProxAno_ppa] SMALLINT,
    [ProxNumMsc_ppa] SMALLINT,
    [ProxContaPlc_ppa] VARCHAR(25),
    PRIMARY KEY ([Ano_ppa], [ContaPlc_ppa], [Empresa_ppa], [NumMsc_ppa])
);
CREATE TABLE [PlanoIndexador] (
    [Empresa_pidx] SMALLINT,
    [NumVen_pidx] INT,
    [ObraVen_pidx] VARCHAR(5),
    [Data_pidx] DATETIME,
    [IdxReaj_pidx] VARCHAR(5),
    [GrupoIdx_pidx] SMALLINT,
    PRIMARY KEY ([Data_pidx], [Empresa_pidx], [GrupoIdx_pidx], [IdxReaj_pidx], [NumVen_pidx], [ObraVen_pidx])
);
CREATE TABLE [PlanoIndexadorHist] (
    [ObraVen_pidxh] VARCHAR(5),
    [Empresa_pidxh] SMALLINT,
    [NumVen_pidxh] INT,
    [NumVhist_pidxh] INT,
    [IdxReaj_pidxh] VARCHAR(5),
    [Data_pidxh] DATETIME,
    [GrupoIdx_pidxh] SMALLINT,
    PRIMARY KEY ([Data_pidxh], [Empresa_pidxh], [GrupoIdx_pidxh], [IdxReaj_pidxh], [NumVen_pidxh], [NumVhist_pidxh], [ObraVen_pidxh])
);
CREATE TABLE [PlanoSaude] (
    [Cod_pls] INT,
    [CodPes_pls] INT,
    [Descricao_pls] VARCHAR(150),
    [DataAlt_pls] DATETIME,
    [UsrAlt_pls] VARCHAR(8),
    [Anexo_pls] TINYINT,
    [DataInicio_pls] DATETIME,
    [DataTermino_pls] DATETIME,
    [CalcFerias_pls] BIT,
    PRIMARY KEY ([Cod_pls])
);
CREATE TABLE [PlanoSaudeBeneficiarios] (
    [CodPlano_psb] INT,
    [CodFunc_psb] INT,
    [CodDep_psb] INT,
    [Matricula_psb] VARCHAR(20),
    [DataInicio_psb] DATETIME,
    [DataTermino_psb] DATETIME,
    [Perc_psb] NUMERIC(6,3),
    [Cod_psb] INT,
    [DataAlt_psb] DATETIME,
    [UsrAlt_psb] VARCHAR(8),
    [DtVencCarteira_psb] DATETIME,
    [DataAdesao_psb] DATETIME,
    [NumCapRh_psb] INT,
    [Anexos_psb] TINYINT,
    [MudarFaixa_psb] INT,
    PRIMARY KEY ([CodPlano_psb], [Cod_psb])
);
CREATE TABLE [PlanoSaudeDescontos] (
    [CodPlano_psd] INT,
    [CodTab_psd] INT,
    [CodBen_psd] INT,
    [MesFolha_psd] DATETIME,
    [Valor_psd] NUMERIC(18,6),
    [Tipo_psd] INT,
    [UsrCad_psd] VARCHAR(8),
    [Data_Cad_psd] DATETIME,
    [Observacao_psd] VARCHAR(250),
    [CodProvDesc_psd] SMALLINT,
    [Dirf_psd] BIT,
    [DataAlt_psd] DATETIME,
    [UsrAlt_psd] VARCHAR(8),
    [MesReferencia_psd] DATETIME,
    [CodEmp_psd] SMALLINT,
    [LocalCalculo_psd] TINYINT,
    [NumPsf_psd] INT,
    [Numero_psd] BIGINT IDENTITY(1,1),
    [NumCapRHRes_psd] INT,
    [NumRes_psd] TINYINT,
    PRIMARY KEY ([Numero_psd])
);
CREATE TABLE [PlanoSaudeEmpresa] (
    [Codpls_PlsEmp] INT,
    [NumSeq_PlsEmp] INT IDENTITY(1,1),
    [CodEmp_PlsEmp] SMALLINT,
    [DataInicio_PlsEmp] DATETIME,
    [DataTermino_PlsEmp] DATETIME,
    [UsrAlt_PlsEmp] VARCHAR(8),
    [DataAlt_PlsEmp] DATETIME,
    PRIMARY KEY ([Codpls_PlsEmp], [NumSeq_PlsEmp])
);
CREATE TABLE [PlanoSaudeFaixas] (
    [Num_psf] INT IDENTITY(1,1),
    [FaixaInicio_psf] INT,
    [FaixaTermino_psf] INT,
    [ValorFaixa_psf] NUMERIC(18,6),
    [DataAlt_psf] DATETIME,
    [CodPst_psf] INT,
    [CodPlano_psf] INT,
    [UsrAlt_psf] VARCHAR(8),
    PRIMARY KEY ([CodPlano_psf], [CodPst_psf], [Num_psf])
);
CREATE TABLE [PlanoSaudeProvDesc] (
    [NumEvento_PlsPd] INT IDENTITY(1,1),
    [CodPls_PlsPd] INT,
    [CodProvDescPD_PlsPd] SMALLINT,
    [Tipo_PlsPd] TINYINT,
    [DataAlt_PlsPd] DATETIME,
    [UsrAlt_PlsPd] VARCHAR(8),
    [CodProvDescFer_PlsPd] SMALLINT,
    PRIMARY KEY ([NumEvento_PlsPd])
);
CREATE TABLE [PlanoSaudeTabelas] (
    [CodPlano_pst] INT,
    [DataInicio_pst] DATETIME,
    [DataTermino_pst] DATETIME,
    [Cod_pst] INT,
    [Descricao_pst] VARCHAR(250),
    PRIMARY KEY ([CodPlano_pst], [Cod_pst])
);
CREATE TABLE [PlanoSaudeTransferencia] (
    [NumCapRh_pstra] INT,
    [NumSeqTra_pstra] INT,
    [CodPlano_pstra] INT,
    [CodPsb_pstra] INT,
    [DataTermino_pstra] DATETIME,
    PRIMARY KEY ([CodPlano_pstra], [CodPsb_pstra], [NumCapRh_pstra], [NumSeqTra_pstra])
);
CREATE TABLE [PlantTotalDePara] (
    [Empresa_pltdp] SMALLINT,
    [Obra_pltdp] VARCHAR(5),
    [Item_pltdp] VARCHAR(50),
    [Serv_pltdp] VARCHAR(10),
    [Prod_pltdp] INT,
    [Contrato_pltdp] INT,
    [PlanoContas_Pltdp] VARCHAR(40),
    [UsrAlt_Pltdp] VARCHAR(8),
    [DataAlt_Pltdp] DATETIME,
    PRIMARY KEY ([Contrato_pltdp], [Empresa_pltdp], [Item_pltdp], [Obra_pltdp], [Prod_pltdp], [Serv_pltdp])
);
CREATE TABLE [PrdSrv] (
    [NumProd_psc] INT,
    [Descricao_psc] VARCHAR(255),
    [Unidade_psc] VARCHAR(5),
    [TabPer_psc] VARCHAR(50),
    [Status_psc] TINYINT,
    [UsrCad_psc] VARCHAR(8),
    [AtInat_psc] TINYINT,
    [Obs_psc] VARCHAR(100),
    [Anexos_psc] TINYINT,
    [NCM_psc] VARCHAR(8),
    [TipoUnidade_psc] VARCHAR(2),
    [NumApi_psc] SMALLINT,
    [Atividade_psc] TINYINT,
    [CEST_psc] VARCHAR(7),
    [NumCsf_psc] INT,
    [NumToinf_psc] INT,
    [ContratoFinanciamento_psc] VARCHAR(20),
    PRIMARY KEY ([NumProd_psc])
);
CREATE TABLE [PreAcompEntrega] (
    [Num_pae] INT IDENTITY(1,1),
    [Empresa_pae] SMALLINT,
    [Obra_pae] VARCHAR(5),
    [NumProc_pae] INT,
    [ChaveNFe_pae] VARCHAR(44),
    [ChaveNfeFrete_pae] VARCHAR(44),
    [CodigoBarra_pae] VARCHAR(54),
    [CodigoBarraFrete_pae] VARCHAR(54),
    [UsrCad_pae] VARCHAR(8),
    [DataCad_pae] DATETIME,
    [UsrAlt_pae] VARCHAR(8),
    [DataAlt_pae] DATETIME,
    [Status_pae] TINYINT,
    PRIMARY KEY ([Num_pae])
);
CREATE TABLE [PrecoMeta] (
    [Num_PrecoMeta] INT IDENTITY(1,1),
    [Unid_PrecoMeta] VARCHAR(5),
    [CodNacao_PrecoMeta] VARCHAR(5),
    [DescUf_PrecoMeta] VARCHAR(5),
    [DataInicio_PrecoMeta] DATETIME,
    [DataTermino_PrecoMeta] DATETIME,
    [Tipo_PrecoMeta] BIT,
    [TipoItemProc_PrecoMeta] BIT,
    [Insumo_PrecoMeta] VARCHAR(10),
    [CodPes_PrecoMeta] INT,
    [PrecoMeta_PrecoMeta] NUMERIC(18,6),
    [UsrAlt_PrecoMeta] VARCHAR(8),
    [DataAlt_PrecoMeta] DATETIME,
    [TornarAutomatico_PrecoMeta] BIT,
    [TipoPM_PrecoMeta] BIT,
    [Obra_PrecoMeta] VARCHAR(5),
    [Empresa_PrecoMeta] SMALLINT,
    [PrecoMetaFOB_PrecoMeta] NUMERIC(18,6),
    [Origem_PrecoMeta] TINYINT,
    [DescrOrigem_PrecoMeta] VARCHAR(500),
    PRIMARY KEY ([Num_PrecoMeta])
);
CREATE TABLE [PredPlanServ] (
    [Empresa_pps] SMALLINT,
    [Obra_pps] VARCHAR(5),
    [Id_pps] INT,
    [IdPred_pps] INT,
    [Tipo_pps] TINYINT,
    [Latencia_pps] SMALLINT,
    PRIMARY KEY ([Empresa_pps], [IdPred_pps], [Id_pps], [Obra_pps])
);
CREATE TABLE [PredPlanServOrca] (
    [Num_opps] INT,
    [NumPla_opps] INT,
    [NumPlaPred_opps] INT,
    [Tipo_opps] TINYINT,
    [Latencia_opps] SMALLINT,
    PRIMARY KEY ([Num_opps])
);
CREATE TABLE [PredPlanServOrcaGe] (
    [Num_opps] INT IDENTITY(1,1),
    [NumPla_opps] INT,
    [NumPlaPred_opps] INT,
    [Tipo_opps] TINYINT,
    [Latencia_opps] SMALLINT,
    [NumGe_opps] INT,
    PRIMARY KEY ([Num_opps])
);
CREATE TABLE [Premissas] (
    [NumSet_Prem] SMALLINT,
    [NumContEmpree_Prem] VARCHAR(40),
    [CodEmpree_Prem] VARCHAR(50),
    [Emp_Prem] SMALLINT,
    [Tipo_Prem] TINYINT,
    [Campo_Prem] VARCHAR(100),
    [Valor_Prem] NUMERIC(18,6),
    PRIMARY KEY ([Campo_Prem], [CodEmpree_Prem], [Emp_Prem], [NumContEmpree_Prem], [NumSet_Prem], [Tipo_Prem])
);
CREATE TABLE [ProcVinc] (
    [Empresa_PrVinc] SMALLINT,
    [Obra_PrVinc] VARCHAR(5),
    [NumProc_PrVinc] INT,
    [InsumoProc_PrVinc] VARCHAR(10),
    [Item_PrVinc] VARCHAR(50),
    [Prod_PrVinc] INT,
    [Contrato_PrVinc] INT,
    [Comp_PrVinc] VARCHAR(10),
    [InsumoPL_PrVinc] VARCHAR(10),
    [PLMes_PrVinc] DATETIME,
    [NumProcVinc_PrVinc] INT,
    PRIMARY KEY ([Comp_PrVinc], [Contrato_PrVinc], [Empresa_PrVinc], [InsumoPL_PrVinc], [InsumoProc_PrVinc], [Item_PrVinc], [NumProcVinc_PrVinc], [NumProc_PrVinc], [Obra_PrVinc], [PLMes_PrVinc], [Prod_PrVinc])
);
CREATE TABLE [ProcessoArquivoPgtoGerado] (
    [Num_papg] INT IDENTITY(1,1),
    [Empresa_papg] SMALLINT,
    [Obra_papg] VARCHAR(5),
    [NumProc_papg] INT,
    [NumParc_papg] SMALLINT,
    [NomeArquivoPgto_papg] VARCHAR(300),
    [LocalArquivoPgto_papg] VARCHAR(300),
    [StatusArquivo_papg] TINYINT,
    [NossoNumero_papg] VARCHAR(30),
    [BancoFornecedor_papg] SMALLINT,
    [AgenciaFornecedor_papg] VARCHAR(10),
    [ContaFornecedor_papg] VARCHAR(20),
    [NumeroBancoPgto_papg] SMALLINT,
    [ContaCorrentePgto_papg] VARCHAR(20),
    [ConvenioPgto_papg] VARCHAR(25),
    [NomeArquivoBaixa_papg] VARCHAR(300),
    [OcorrenciaPagamento_papg] VARCHAR(50),
    [UsrCad_papg] VARCHAR(8),
    [DataCad_papg] DATETIME,
    [Num_pespix] INT,
    PRIMARY KEY ([Num_papg])
);
CREATE TABLE [ProcessoESocial] (
    [Numero_proce] INT IDENTITY(1,1),
    [TipoProc_proce] TINYINT,
    [NumProc_proce] VARCHAR(21),
    [Descricao_proce] VARCHAR(50),
    [Obs_proce] VARCHAR(255),
    [DataIniValidade_proce] DATETIME,
    [DataFimValidade_proce] DATETIME,
    [NacaoVara_proce] VARCHAR(5),
    [UfVara_proce] VARCHAR(5),
    [NumCidVara_proce] INT,
    [IdVara_proce] VARCHAR(4),
    [IndAutoria_proce] TINYINT,
    [AtInat_proce] BIT,
    [DataAlt_proce] DATETIME,
    [UsrAlt_proce] VARCHAR(8),
    [Anexos_proce] TINYINT,
    [IndMateriaProc_proce] TINYINT,
    [CodEmp_proce] SMALLINT,
    PRIMARY KEY ([Numero_proce])
);
CREATE TABLE [ProcessoSuspensao] (
    [NumProcesso_susp] INT,
    [Numero_susp] INT,
    [IndSuspensao_susp] VARCHAR(2),
    [DataDecisao_susp] DATETIME,
    [IndDeposito_susp] BIT,
    [DataAlt_susp] DATETIME,
    [UsrAlt_susp] VARCHAR(8),
    PRIMARY KEY ([Numero_susp], [NumProcesso_susp])
);
CREATE TABLE [ProdutoContrato] (
    [NumProd_prdc] INT,
    [Empresa_prdc] SMALLINT,
    [Obra_prdc] VARCHAR(5),
    [NumContrato_prdc] INT,
    [NumProdPlan_prdc] INT,
    [Qtde_prdc] NUMERIC(18,6),
    [VlrUnit_prdc] NUMERIC(18,6),
    [Obs_prdc] VARCHAR(100),
    [NumPlano_prdc] SMALLINT,
    [NumRateio_prdc] INT,
    [ContratoPPL_prdc] INT,
    PRIMARY KEY ([Empresa_prdc], [NumContrato_prdc], [NumProd_prdc], [Obra_prdc])
);
CREATE TABLE [Profissao] (
    [Num_pro] INT IDENTITY(1,1),
    [Descr_pro] VARCHAR(100),
    [AtInat_pro] TINYINT,
    [UsrCad_pro] VARCHAR(8),
    [DataCad_pro] DATETIME,
    [UsrAlt_pro] VARCHAR(8),
    [DataAlt_pro] DATETIME,
    PRIMARY KEY ([Num_pro])
);
CREATE TABLE [ProgramaFormulario] (
    [CodPrg_pfrm] VARCHAR(30),
    [CodFrm_pfrm] VARCHAR(150),
    [Acao_pfrm] SMALLINT,
    [CodEvFrm_pfrm] VARCHAR(50),
    [Atividade_pfrm] VARCHAR(255),
    [Tipo_pfrm] SMALLINT,
    [UsrCad_pfrm] VARCHAR(8),
    [DataCad_pfrm] DATETIME,
    PRIMARY KEY ([Acao_pfrm], [CodEvFrm_pfrm], [CodFrm_pfrm], [CodPrg_pfrm], [Tipo_pfrm])
);
CREATE TABLE [ProgramacaoFer] (
    [NumCapRH_PrgF] INT,
    [DataAnoAq_PrgF] DATETIME,
    [Num_PrgF] SMALLINT,
    [QtdeDias_PrgF] SMALLINT,
    [DataCad_PrgF] DATETIME,
    [UsrCad_PrgF] VARCHAR(8),
    [DataInicio_PrgF] DATETIME,
    [DataFim_PrgF] DATETIME,
    [NumFer_PrgF] SMALLINT,
    [DataAlt_PrgF] DATETIME,
    [UsrAlt_PrgF] VARCHAR(8),
    PRIMARY KEY ([DataAnoAq_PrgF], [NumCapRH_PrgF], [Num_PrgF])
);
CREATE TABLE [Programas] (
    [Cod_prg] VARCHAR(30),
    [Tit_prg] VARCHAR(100),
    [Seq_prg] VARCHAR(10),
    [Status_prg] TINYINT,
    [Anexos_prg] TINYINT,
    [Obs_prg] VARCHAR(255),
    [AtInat_prg] TINYINT,
    PRIMARY KEY ([Cod_prg])
);
CREATE TABLE [PropostaBloco] (
    [Empresa_prp] SMALLINT,
    [Obra_prp] VARCHAR(5),
    [Num_prp] INT,
    [NumInicio_prp] INT,
    [NumFim_prp] INT,
    [UsrCad_prp] VARCHAR(8),
    [DataCad_prp] DATETIME,
    [Vendedor_prp] INT
);
CREATE TABLE [PropostaCAP] (
    [NumProp_pcap] INT,
    [NumTipoCap_pcap] SMALLINT,
    [CAP_pcap] VARCHAR(30),
    PRIMARY KEY ([NumProp_pcap], [NumTipoCap_pcap])
);
CREATE TABLE [PropostaCancelada] (
    [Empresa_ppd] SMALLINT,
    [Obra_ppd] VARCHAR(5),
    [NumPrpBloco_ppd] INT,
    [NumProposta_ppd] INT,
    [UsrCad_ppd] VARCHAR(8),
    [DataCad_ppd] DATETIME,
    [Obs_ppd] VARCHAR(255),
    PRIMARY KEY ([Empresa_ppd], [NumProposta_ppd], [NumPrpBloco_ppd], [Obra_ppd])
);
CREATE TABLE [PropostaClientes] (
    [NumProp_pcli] INT,
    [NumPptCliente_pcli] INT,
    [Tipo_Pcli] TINYINT,
    [PorcTitular_Pcli] NUMERIC(18,6),
    [EmiteBoleto_pcli] BIT,
    PRIMARY KEY ([NumPptCliente_pcli], [NumProp_pcli])
);
CREATE TABLE [PropostaComissao] (
    [NumProp_pcs] INT,
    [Num_pcs] INT,
    [CodPes_pcs] INT,
    [PorcComissao_pcs] NUMERIC(18,6),
    [ValComissao_pcs] NUMERIC(18,6),
    [TipoPgto_pcs] TINYINT,
    [TipoLanc_pcs] TINYINT,
    [GerarProcesso_pcs] TINYINT,
    [IndicaCaptador_pcs] TINYINT,
    [CodCad_pcs] VARCHAR(5),
    [ParteHierarquia_pcs] BIT,
    [GerarComissao_pcs] BIT,
    [RegraLiberacao_pcs] TINYINT,
    [PodeAlterar_pcs] TINYINT,
    [UsrAcrescimo_pcs] VARCHAR(8),
    [DataAcrescimo_pcs] DATETIME,
    [ValDesconto_pcs] NUMERIC(18,6),
    [UsrDesconto_pcs] VARCHAR(8),
    [DataDesconto_pcs] DATETIME,
    [ValAcrescimo_pcs] NUMERIC(18,6),
    PRIMARY KEY ([NumProp_pcs], [Num_pcs])
);
CREATE TABLE [PropostaCustasRetencao] (
    [NumPropPven_pcr] INT,
    [ValMaximo_pcr] FLOAT,
    PRIMARY KEY ([NumPropPven_pcr])
);
CREATE TABLE [PropostaCustasRetencaoParcela] (
    [NumPropPcr_pcrp] INT,
    [NumParc_pcrp] VARCHAR(18),
    [CapRepasse_pcrp] VARCHAR(30),
    [DataVenc_pcrp] DATETIME,
    [ValRetencao_pcrp] NUMERIC(18,6),
    [CobrarTxAdm_pcrp] TINYINT,
    [CobrarCPMF_pcrp] TINYINT,
    PRIMARY KEY ([NumParc_pcrp], [NumPropPcr_pcrp])
);
CREATE TABLE [PropostaItens] (
    [Empresa_pit] SMALLINT,
    [NumProp_pit] INT,
    [Prod_pit] INT,
    [NumPer_pit] INT,
    [PrecoProd_pit] NUMERIC(18,6),
    [Qtde_pit] NUMERIC(18,6),
    [Contrato_pit] INT,
    [Item_pit] VARCHAR(50),
    [ValComissaoDir_pit] NUMERIC(18,6),
    [PorcentComissao_pit] NUMERIC(18,6),
    [UnicoItemDimob_pit] TINYINT,
    PRIMARY KEY ([Empresa_pit], [NumPer_pit], [NumProp_pit], [Prod_pit])
);
CREATE TABLE [PropostaLogParc] (
    [NumProp_plp] INT,
    [NumParam_plp] SMALLINT,
    [TipoPar_plp] VARCHAR(3),
    [NumParc_plp] INT,
    [Valor_plp] NUMERIC(18,6),
    [PorcJuros_plp] NUMERIC(18,15),
    [CodTv_plp] VARCHAR(5),
    [IdxReaj_plp] VARCHAR(5),
    [Amort_plp] TINYINT,
    [BeginEnd_plp] TINYINT,
    [DataParc_plp] DATETIME,
    [DataJuros_plp] DATETIME,
    [DataReaj_plp] DATETIME,
    [DtJurosComJuros_plp] TINYINT,
    [GrupoIdx_plp] SMALLINT,
    [TipoValor_plp] BIT,
    [DataSegJuros_plp] DATETIME,
    [PorcSegJuros_plp] NUMERIC(18,15),
    [CarenciaAtraso_plp] SMALLINT,
    [CarenciaAtrasoCorrecao_plp] SMALLINT,
    [CobrarJurosProRata_plp] SMALLINT,
    [CobrarJurosProRataPrimeiroMes_plp] BIT,
    [Competencia_plp] TINYINT,
    PRIMARY KEY ([NumParam_plp], [NumProp_plp])
);
CREATE TABLE [PropostaModeloParc] (
    [NumParam_pmp] SMALLINT,
    [NumProp_pmp] INT,
    [NumParc_pmp] INT,
    [Valor_pmp] NUMERIC(18,6),
    [PorcParc_pmp] NUMERIC(18,6),
    [PorcJuros_pmp] NUMERIC(18,15),
    [Amort_pmp] TINYINT,
    [BeginEnd_pmp] TINYINT,
    [DataParc_pmp] DATETIME,
    [DataJuros_pmp] DATETIME,
    [DataReaj_pmp] DATETIME,
    [DtJurosComJuros_pmp] TINYINT,
    [CodTv_pmp] VARCHAR(5),
    [TipoPar_pmp] VARCHAR(3),
    [IdxReaj_pmp] VARCHAR(5),
    [TipoValor_pmp] BIT,
    [DataSegJuros_pmp] DATETIME,
    [PorcSegJuros_pmp] NUMERIC(18,15),
    [CarenciaAtraso_pmp] SMALLINT,
    [CarenciaAtrasoCorrecao_pmp] SMALLINT,
    [CobrarJurosProRata_pmp] SMALLINT,
    [CobrarJurosProRataPrimeiroMes_pmp] BIT,
    [Competencia_pmp] TINYINT,
    PRIMARY KEY ([NumParam_pmp], [NumProp_pmp])
);
CREATE TABLE [PropostaPlanoIndexador] (
    [NumProp_ppi] INT,
    [Data_ppi] DATETIME,
    [GrupoIdx_ppi] SMALLINT,
    [CodIdx_ppi] VARCHAR(5),
    PRIMARY KEY ([CodIdx_ppi], [Data_ppi], [GrupoIdx_ppi], [NumProp_ppi])
);
CREATE TABLE [PropostaRecebAuto] (
    [Num_rea] BIGINT IDENTITY(1,1),
    [Banco_rea] SMALLINT,
    [SeuNum_rea] BIGINT,
    [NumParcGerPpar_rea] INT,
    [TipoPpar_rea] VARCHAR(3),
    [NumParcPpar_rea] INT,
    [NumProp_rea] INT,
    [Agrupado_rea] TINYINT,
    [DataEmis_rea] DATETIME,
    [ValorPar_rea] NUMERIC(18,6),
    [Status_rea] INT,
    [ComRes_rea] TINYINT,
    [ValorRes_rea] NUMERIC(18,6),
    [DataGera_rea] DATETIME,
    [NumArq_rea] INT,
    [Antecipado_rea] TINYINT,
    [StatusCarteira_rea] TINYINT,
    [ValDesc_rea] NUMERIC(18,6),
    [ValRecebido_rea] NUMERIC(18,6),
    [ValDescontoCondicional_rea] NUMERIC(18,6),
    [DataLimiteDescCond_rea] DATETIME,
    PRIMARY KEY ([Num_rea])
);
CREATE TABLE [PropostaRecebAutoConfirmado] (
    [Num_rea] BIGINT IDENTITY(1,1),
    [Banco_rea] SMALLINT,
    [NumBol_rea] INT,
    [SeuNum_rea] BIGINT,
    [NumProp_rea] INT,
    [NumParcGerPpar_rea] INT,
    [NumParcPpar_rea] INT,
    [TipoPpar_rea] VARCHAR(3),
    [Agrupado_rea] TINYINT,
    [ValorPar_rea] NUMERIC(18,6),
    [Status_rea] INT,
    [ComRea_rea] TINYINT,
    [ValRes_rea] NUMERIC(18,6),
    [DataGera_rea] DATETIME,
    [NumArq_rea] INT,
    [Antecipado_rea] TINYINT,
    [StatusCarteira_rea] TINYINT,
    [UsrCad_rea] VARCHAR(20),
    [UsrAlt_rea] VARCHAR(20),
    [OcorrenciaExclusao_rea] INT,
    [DataExclusao_rea] DATETIME,
    [DataEmis_rea] DATETIME,
    [ValDesc_rea] NUMERIC(18,6),
    [StatusConstrugiro_rea] TINYINT,
    [ValDescontoCondicional_rea] NUMERIC(18,6),
    [DataLimiteDescCond_rea] DATETIME,
    PRIMARY KEY ([Num_rea])
);
CREATE TABLE [PropostaRecebePgto] (
    [Num_prpg] BIGINT IDENTITY(1,1),
    [NumCont_prpg] SMALLINT,
    [Tipo_prpg] VARCHAR(1),
    [NumReceb_prpg] INT,
    [BancoChq_prpg] SMALLINT,
    [AgenciaChq_prpg] VARCHAR(20),
    [ContaChq_prpg] VARCHAR(20),
    [ProrrogaChq_prpg] DATETIME,
    [Cheque_prpg] VARCHAR(15),
    [DataCad_prpg] DATETIME,
    [Valor_prpg] NUMERIC(18,6),
    [DescTit_prpg] TEXT,
    [UserResp_prpg] VARCHAR(8),
    [User_prpg] VARCHAR(8),
    [Status_prpg] TINYINT,
    [DataDev_prpg] DATETIME,
    [Cliente_prpg] INT,
    [DataConciliacao_prpg] DATETIME,
    [Empresa_prpg] SMALLINT,
    PRIMARY KEY ([Num_prpg])
);
CREATE TABLE [PropostaRecebePgtoCartao] (
    [NumPrpg_prpc] BIGINT,
    [NumTerminal_prpc] INT,
    [NSU_prpc] VARCHAR(15),
    [NumReferencia_prpc] VARCHAR(15),
    [CodAutorizacao_prpc] VARCHAR(15),
    [ValorTaxaCartao_prpc] NUMERIC(18,6),
    [Modalidade_prpc] SMALLINT,
    [TotalParcelas_prpc] SMALLINT,
    [NumResumoVenda_prpc] VARCHAR(15),
    [Empresa_prpc] SMALLINT,
    [Banco_prpc] SMALLINT,
    [Conta_prpc] VARCHAR(20),
    [NumEs_prpc] INT,
    [EntSai_prpc] TINYINT,
    PRIMARY KEY ([NumPrpg_prpc])
);
CREATE TABLE [PropostaShopping] (
    [NumProp_psh] INT,
    [CodAtividade_psh] VARCHAR(10),
    [ContratoCto_psh] TINYINT,
    [BaseAluguelPercentual_psh] TINYINT,
    [Area_psh] NUMERIC(10,2),
    [Frente_psh] NUMERIC(10,2),
    [Profundidade_psh] NUMERIC(10,2),
    [NumLocal_psh] INT,
    [EmpresaFlc_psh] SMALLINT,
    [AluguelPercent_psh] NUMERIC(18,6),
    [TipoReceitaInformada_psh] TINYINT,
    [ValPercenFPP_psh] NUMERIC(18,6),
    PRIMARY KEY ([NumProp_psh])
);
CREATE TABLE [PropostaVendaSeguro] (
    [NumProp_pvseg] INT,
    [Tipo_pvseg] TINYINT,
    [PorTaxa_pvseg] BIT,
    [Valor_pvseg] NUMERIC(27,15),
    [UsrCad_pvseg] VARCHAR(8),
    [DataCad_pvseg] DATETIME,
    [Cap_pvseg] VARCHAR(30),
    PRIMARY KEY ([NumProp_pvseg], [Tipo_pvseg])
);
CREATE TABLE [Prorroga] (
    [Empresa_pro] SMALLINT,
    [NumProc_Pro] INT,
    [NumParc_Pro] SMALLINT,
    [Obra_Pro] VARCHAR(5),
    [NumProrrog_Pro] SMALLINT,
    [Data_Pro] DATETIME,
    [Usr_Pro] VARCHAR(8),
    [DataCad_Pro] DATETIME,
    PRIMARY KEY ([Empresa_pro], [NumParc_Pro], [NumProc_Pro], [NumProrrog_Pro], [Obra_Pro])
);
CREATE TABLE [Prorrogacoes] (
    [Empresa_pror] SMALLINT,
    [Chave_ProR] VARCHAR(50),
    [TipoPror_ProR] TINYINT,
    [NumProrrog_ProR] SMALLINT,
    [Data_ProR] DATETIME,
    [Usuario_ProR] VARCHAR(8),
    PRIMARY KEY ([Chave_ProR], [Empresa_pror], [NumProrrog_ProR], [TipoPror_ProR])
);
CREATE TABLE [Prospect] (
    [Num_ppt] INT,
    [Nome_ppt] VARCHAR(150),
    [Tipo_ppt] TINYINT,
    [CPF_ppt] VARCHAR(14),
    [DataCad_ppt] DATETIME,
    [UsrCad_ppt] VARCHAR(8),
    [DataNasc_ppt] DATETIME,
    [Email_ppt] VARCHAR(400),
    [NumCcm_ppt] INT,
    [CodPesRespons_ppt] INT,
    [CodPes_ppt] INT,
    [Contato_ppt] VARCHAR(30),
    [Anexos_ppt] TINYINT,
    [CodDvg_ppt] SMALLINT,
    [NumLca_ppt] SMALLINT,
    [BloqueioLgpd_ppt] INT,
    PRIMARY KEY ([Num_ppt])
);
CREATE TABLE [ProspectAcomp] (
    [NumProsp_ppa] INT,
    [NumGrlc_ppa] INT,
    [NumPgr_ppa] INT,
    [NumRlc_ppa] INT,
    [Num_ppa] INT,
    [Obs_ppa] VARCHAR(MAX),
    [UsrCad_ppa] VARCHAR(MAX),
    [DataCad_ppa] DATETIME,
    [DataAcomp_ppa] DATETIME,
    PRIMARY KEY ([NumGrlc_ppa], [NumPgr_ppa], [NumProsp_ppa], [NumRlc_ppa], [Num_ppa])
);
CREATE TABLE [ProspectAgrupRelacionamento] (
    [NumProsp_par] INT,
    [NumGrlc_par] INT,
    [NumPgr_par] INT,
    [NumRlc_par] INT,
    [UsrCad_par] VARCHAR(8),
    [DataCad_par] DATETIME,
    [DataPrev_par] DATETIME,
    [DataFim_par] DATETIME,
    [Tipo_par] TINYINT,
    PRIMARY KEY ([NumGrlc_par], [NumPgr_par], [NumProsp_par], [NumRlc_par])
);
CREATE TABLE [ProspectComentAcomp] (
    [NumProsp_ppa] INT,
    [NumGrlc_pca] INT,
    [NumPgr_pca] INT,
    [NumRlc_pca] INT,
    [NumPpa_pca] INT,
    [Num_pca] INT,
    [UsrCad_pca] VARCHAR(8),
    [Comentario_pca] VARCHAR(500),
    [DataCad_pca] DATETIME
);
CREATE TABLE [ProspectDependente] (
    [NumPpt_Pdep] INT,
    [NumPptDep_Pdep] INT,
    [DataCasam_Pdep] DATETIME,
    [Cartorio_Pdep] VARCHAR(150),
    [UsrCad_Pdep] VARCHAR(8),
    [NumGPar_Pdep] TINYINT,
    [DataCad_Pdep] DATETIME,
    PRIMARY KEY ([NumPptDep_Pdep], [NumPpt_Pdep])
);
CREATE TABLE [ProspectDoc] (
    [NumPpt_ppd] INT,
    [Tipo_ppd] TINYINT,
    [Registro_ppd] VARCHAR(25),
    [OrgaoEmissor_ppd] VARCHAR(20),
    [CodNacao_ppd] VARCHAR(5),
    [UfDoc_ppd] VARCHAR(5),
    [DataDoc_ppd] DATETIME,
    [DataValidade_ppd] DATETIME,
    [DataAlt_ppd] DATETIME,
    [UsrAlt_ppd] VARCHAR(8),
    PRIMARY KEY ([NumPpt_ppd], [Tipo_ppd])
);
CREATE TABLE [ProspectEndereco] (
    [NumPpt_pend] INT,
    [Tipo_pend] TINYINT,
    [Endereco_pend] VARCHAR(100),
    [Bairro_pend] VARCHAR(100),
    [Cidade_pend] VARCHAR(50),
    [UF_pend] VARCHAR(5),
    [CEP_pend] VARCHAR(8),
    [NumEnd_pend] VARCHAR(20),
    [ComplEndereco_pend] VARCHAR(80),
    [ReferEnd_pend] VARCHAR(80),
    [Proprio_pend] TINYINT,
    [NumCid_pend] INT,
    [NumBrr_pend] INT,
    [NumLogr_pend] INT,
    [CodEmp_pend] INT,
    [NomeEmp_pend] VARCHAR(50),
    [TipoEndEmp_pend] TINYINT,
    PRIMARY KEY ([NumPpt_pend], [Tipo_pend])
);
CREATE TABLE [ProspectFis] (
    [NumPpt_ppf] INT,
    [Sexo_ppf] TINYINT,
    [EstCiv_ppf] TINYINT,
    [RegCasamento_ppf] TINYINT,
    [Mae_ppf] VARCHAR(150),
    [Pai_ppf] VARCHAR(150),
    [NumPro_ppf] INT,
    [Renda_ppf] NUMERIC(18,6),
    [Moeda_ppf] VARCHAR(5),
    [Cargo_ppf] VARCHAR(90),
    [CodigoNacao_ppf] VARCHAR(5),
    [RefPessoal1_ppf] VARCHAR(150),
    [RefPessoal1DDD_ppf] VARCHAR(4),
    [RefPessoal1Fone_ppf] VARCHAR(11),
    [RefPessoal2_ppf] VARCHAR(150),
    [RefPessoal2DDD_ppf] VARCHAR(4),
    [RefPessoal2Fone_ppf] VARCHAR(11),
    [NumCidNatural_ppf] INT,
    [UniaoEstavel_ppf] BIT,
    PRIMARY KEY ([NumPpt_ppf])
);
CREATE TABLE [ProspectGrupoRelacionamento] (
    [NumProsp_pgr] INT,
    [NumGrlc_pgr] INT,
    [Num_pgr] INT,
    [DataCad_pgr] DATETIME,
    [DataFim_pgr] DATETIME,
    [UsrCad_pgr] VARCHAR(8),
    [Empresa_pgr] SMALLINT,
    [Obra_pgr] VARCHAR(5),
    PRIMARY KEY ([NumGrlc_pgr], [NumProsp_pgr], [Num_pgr])
);
CREATE TABLE [ProspectInteresse] (
    [Num_ppi] INT,
    [NumPpt_ppi] INT,
    [PrecoIni_ppi] NUMERIC(18,6),
    [PrecoFim_ppi] NUMERIC(18,6),
    [TipoImovel_ppi] TINYINT,
    [UsrCad_ppi] VARCHAR(8),
    [DataCad_ppi] DATETIME,
    [Anexos_ppi] TINYINT,
    [Obs_ppi] NTEXT,
    [UsrAltStatus_ppi] VARCHAR(8),
    [DataAltStatus_ppi] DATETIME,
    [Status_ppi] TINYINT,
    [QtdeQuarto_ppi] SMALLINT,
    [QtdeSuite_ppi] SMALLINT,
    [QtdeGaragem_ppi] SMALLINT,
    PRIMARY KEY ([NumPpt_ppi], [Num_ppi])
);
CREATE TABLE [ProspectInteresseBairro] (
    [NumPpt_pib] INT,
    [NumPpi_pib] INT,
    [Num_Pib] INT,
    [NumCid_pib] INT,
    [NumBrr_pib] INT,
    PRIMARY KEY ([NumPpi_pib], [NumPpt_pib], [Num_Pib])
);
CREATE TABLE [ProspectTel] (
    [NumProsp_ptl] INT,
    [Fone_ptl] VARCHAR(11),
    [DDD_ptl] VARCHAR(4),
    [Ramal_ptl] VARCHAR(50),
    [Tipo_ptl] TINYINT,
    [Principal_ptl] TINYINT,
    PRIMARY KEY ([DDD_ptl], [Fone_ptl], [NumProsp_ptl])
);
CREATE TABLE [ProvDescAdiantQuinz] (
    [NumCapRH_PdAdQ] INT,
    [DataFolha_PdAdQ] DATETIME,
    [CodProvDesc_PdAdQ] SMALLINT,
    [CredDeb_PdAdQ] VARCHAR(1),
    [Valor_PdAdQ] NUMERIC(18,6),
    [Qtde_PdAdQ] NUMERIC(18,6),
    [DataPagto_PdAdQ] DATETIME,
    [Retencao_PdAdQ] BIT,
    [Cap_PdAdQ] VARCHAR(30),
    [NumProc_PdAdQ] INT,
    [CodESocial_PdAdQ] VARCHAR(30),
    PRIMARY KEY ([CodProvDesc_PdAdQ], [DataFolha_PdAdQ], [NumCapRH_PdAdQ])
);
CREATE TABLE [ProvDescCalc] (
    [NumCapRH_PDC] INT,
    [DataFolha_PDC] DATETIME,
    [CodProvDesc_PDC] SMALLINT,
    [CredDeb_PDC] VARCHAR(1),
    [Valor_PDC] NUMERIC(18,6),
    [Qtde_PDC] NUMERIC(18,6),
    [DataPgto_PDC] DATETIME,
    [TipoCalc_PDC] VARCHAR(1),
    [UsrCad_PDC] VARCHAR(8),
    [DataCad_PDC] DATETIME,
    [Cap_PDC] VARCHAR(30),
    [Retencao_PDC] BIT,
    [NumProc_PDC] INT,
    [CodESocial_PDC] VARCHAR(30),
    [ValorIntegral_PDC] NUMERIC(18,6),
    PRIMARY KEY ([CodProvDesc_PDC], [DataFolha_PDC], [NumCapRH_PDC])
);
CREATE TABLE [ProvDescCalcMes] (
    [NumCapRH_PDCM] INT,
    [DataFolha_PDCM] DATETIME,
    [CodProvDesc_PDCM] SMALLINT,
    [CredDeb_PDCM] VARCHAR(1),
    [Valor_PDCM] NUMERIC(18,6),
    [Qtde_PDCM] NUMERIC(18,6),
    [DataPgto_PDCM] DATETIME,
    [TipoCalc_PDCM] VARCHAR(1),
    [UsrCad_PDCM] VARCHAR(8),
    [DataCad_PDCM] DATETIME,
    [Cap_PDCM] VARCHAR(30),
    [Retencao_PDCM] BIT,
    [NumProc_PDCM] INT,
    [CodESocial_PDCM] VARCHAR(30),
    [ValorIntegral_PDCM] NUMERIC(18,6),
    PRIMARY KEY ([CodProvDesc_PDCM], [DataFolha_PDCM], [NumCapRH_PDCM])
);
CREATE TABLE [ProvDescDTer] (
    [NumCapRH_PDDTer] INT,
    [DataFolha_PDDTer] DATETIME,
    [CodProvDesc_PDDTer] SMALLINT,
    [CredDeb_PDDTer] VARCHAR(1),
    [Valor_PDDTer] NUMERIC(18,6),
    [Qtde_PDDTer] NUMERIC(18,6),
    [DataPgto_PDDTer] DATETIME,
    [Cap_PDDTer] VARCHAR(30),
    [Retencao_PDDTer] BIT,
    [NumProc_PDDTer] INT,
    [CodESocial_PDDTer] VARCHAR(30),
    PRIMARY KEY ([CodProvDesc_PDDTer], [DataFolha_PDDTer], [NumCapRH_PDDTer])
);
CREATE TABLE [ProvDescFerias] (
    [CodProvDesc_PDFer] SMALLINT,
    [NumCapRH_PDFer] INT,
    [DataAnoAq_PDFer] DATETIME,
    [NumFer_PDFer] SMALLINT,
    [DataFolha_PDFer] DATETIME,
    [CredDeb_PDFer] VARCHAR(1),
    [Valor_PDFer] NUMERIC(18,6),
    [Qtde_PDFer] NUMERIC(18,6),
    [DataPgto_PDFer] DATETIME,
    [Retencao_PDFer] BIT,
    [Cap_PDFer] VARCHAR(30),
    [NumProc_PDFer] INT,
    [CodESocial_PDFer] VARCHAR(30),
    PRIMARY KEY ([CodProvDesc_PDFer], [DataAnoAq_PDFer], [DataFolha_PDFer], [NumCapRH_PDFer], [NumFer_PDFer])
);
CREATE TABLE [ProvDescRescisao] (
    [NumCapRH_PdRes] INT,
    [CodProvDesc_PdRes] SMALLINT,
    [NumRes_PdRes] TINYINT,
    [CredDeb_PdRes] VARCHAR(1),
    [Valor_PdRes] NUMERIC(18,6),
    [Qtde_PdRes] NUMERIC(18,6),
    [DataPgto_PdRes] DATETIME,
    [Retencao_PdRes] BIT,
    [Cap_PdRes] VARCHAR(30),
    [NumProc_PdRes] INT,
    [CapEstorno_PdRes] VARCHAR(30),
    [CodESocial_PDRes] VARCHAR(30),
    PRIMARY KEY ([CodProvDesc_PdRes], [NumCapRH_PdRes], [NumRes_PdRes])
);
CREATE TABLE [ProvDescTarefa] (
    [CodPesSind_PDTar] INT,
    [CodProvDesc_PDTar] SMALLINT,
    [ComposicaoTarefa_PDTar] TINYINT,
    [ComposicaoHE_PDTar] TINYINT,
    [DataCad_PDTar] DATETIME,
    [UsrCad_PDTar] VARCHAR(8),
    PRIMARY KEY ([CodPesSind_PDTar], [CodProvDesc_PDTar])
);
CREATE TABLE [QuadroHorarioEmp] (
    [Num_QdHEmp] BIGINT,
    [NumHorTr_QdHEmp] INT,
    [CodEmp_QdHEmp] SMALLINT,
    [DataInicio_QdHEmp] DATETIME,
    [DataTermino_QdHEmp] DATETIME,
    [AtInat_QdHEmp] TINYINT,
    [DataCad_QdHEmp] DATETIME,
    [UsrCad_QdHEmp] VARCHAR(8),
    [DataAlt_QdHEmp] DATETIME,
    [UsrAlt_QdHEmp] VARCHAR(8),
    PRIMARY KEY ([Num_QdHEmp])
);
CREATE TABLE [QualiForReferencia] (
    [Cod_QualiRef] INT IDENTITY(1,1),
    [CodPes_QualiRef] INT,
    [CodQuali_QualiRef] INT,
    [RazaoSocial_QualiRef] VARCHAR(200),
    [Contatos_QualiRef] VARCHAR(100),
    [Fones_QualiRef] VARCHAR(50),
    [Obs_QualiRef] NTEXT,
    [Consultados_QualiRef] TINYINT,
    [Aprovados_QualiRef] TINYINT,
    [UsrCad_QualiRef] VARCHAR(8),
    [DtCad_QualiRef] DATETIME,
    [UsrAlt_QualiRef] VARCHAR(8),
    [DtAlt_QualiRef] DATETIME,
    [Emp_QualiRef] SMALLINT,
    [Anexos_QualiREf] INT,
    PRIMARY KEY ([Cod_QualiRef])
);
CREATE TABLE [QualificaFornecedor] (
    [Num_Quali] INT,
    [CodPes_Quali] INT,
    [Emp_Quali] SMALLINT,
    [NumQuest_Quali] INT,
    [Status_Quali] TINYINT,
    [DataQuali_Quali] DATETIME,
    [UsrQuali_Quali] VARCHAR(8),
    [DataDesQuali_Quali] DATETIME,
    [UsrDesQuali_Quali] VARCHAR(8),
    [Anexos_Quali] TINYINT,
    PRIMARY KEY ([CodPes_Quali], [Emp_Quali], [Num_Quali])
);
CREATE TABLE [QualificacaoRh] (
    [NumCapRH_qRh] INT,
    [Status_qRh] TINYINT,
    [Anexos_qRh] TINYINT,
    [NomeArquivo_qRh] VARCHAR(60),
    [LogErro_qRh] VARCHAR(800),
    [DtGeracao_qRh] DATETIME,
    [UsrGeracao_qRh] VARCHAR(8),
    [DtRetorno_qRh] DATETIME,
    [UsrRetorno_qRh] VARCHAR(8),
    PRIMARY KEY ([NumCapRH_qRh])
);
CREATE TABLE [Questionario] (
    [NumForm_Quest] SMALLINT,
    [DataCad_Quest] DATETIME,
    [UsrCad_Quest] VARCHAR(8),
    [Identificador_Quest] VARCHAR(100),
    [DataAplica_Quest] DATETIME,
    PRIMARY KEY ([Identificador_Quest], [NumForm_Quest])
);
CREATE TABLE [QuestionarioPocket] (
    [NumForm_qtp] SMALLINT,
    [Identificador_qtp] VARCHAR(100),
    [UsrCad_qtp] VARCHAR(8),
    [UsrResp_qtp] VARCHAR(8),
    [DataCad_qtp] DATETIME,
    [Obs_qtp] VARCHAR(500),
    [DataImportacao_qtp] DATETIME,
    PRIMARY KEY ([Identificador_qtp], [NumForm_qtp])
);
CREATE TABLE [Raca] (
    [Codigo_Raca] VARCHAR(2),
    [Descricao_Raca] VARCHAR(30),
    [UsrAlt_Raca] VARCHAR(8),
    [DataAlt_Raca] DATETIME,
    PRIMARY KEY ([Codigo_Raca])
);
CREATE TABLE [RateioAdiantamento] (
    [Num_RatAdiant] INT,
    [Empresa_RatAdiant] SMALLINT,
    [Obra_RatAdiant] VARCHAR(5),
    [NumCapRH_RatAdiant] INT,
    [DataFolha_RatAdiant] DATETIME,
    [TipoProcesso_RatAdiant] BIT,
    [NumProc_RatAdiant] INT,
    [ValorProcesso_RatAdiant] NUMERIC(18,6),
    [Porcentual_RatAdiant] NUMERIC(8,5),
    [DataPrevistaPgto_RatAdiant] DATETIME,
    [DataPgto_RatAdiant] DATETIME,
    [ChequeNominal_RatAdiant] VARCHAR(150),
    [CodTv_RatAdiant] VARCHAR(5),
    [ValorTribIrrf_RatAdiant] NUMERIC(18,6),
    [CodPesFav_RatAdiant] INT,
    PRIMARY KEY ([Num_RatAdiant])
);
CREATE TABLE [RateioCalcMensal] (
    [Num_RatCalcM] INT,
    [Empresa_RatCalcM] SMALLINT,
    [Obra_RatCalcM] VARCHAR(5),
    [NumCapRH_RatCalcM] INT,
    [DataFolha_RatCalcM] DATETIME,
    [TipoProcesso_RatCalcM] BIT,
    [NumProc_RatCalcM] INT,
    [ValorProcesso_RatCalcM] NUMERIC(18,6),
    [Porcentual_RatCalcM] NUMERIC(8,5),
    [DataPrevistaPgto_RatCalcM] DATETIME,
    [DataPgto_RatCalcM] DATETIME,
    [ChequeNominal_RatCalcM] VARCHAR(150),
    [CodTv_RatCalcM] VARCHAR(5),
    [ValorTribInss_RatCalcM] NUMERIC(18,6),
    [ValorTribIrrf_RatCalcM] NUMERIC(18,6),
    [ValorTribFGTS_RatCalcM] NUMERIC(18,6),
    [ValorFGTS_RatCalcM] NUMERIC(18,6),
    [ValorDepFPAS_RatCalcM] NUMERIC(18,6),
    [ValorFgtsD_RatCalcM] NUMERIC(18,6),
    [ValorTribFgtsD_RatCalcM] NUMERIC(18,6),
    [ValorTribInssD_RatCalcM] NUMERIC(18,6),
    [ValorTribIrrfD_RatCalcM] NUMERIC(18,6),
    [CodPesFav_RatCalcM] INT,
    PRIMARY KEY ([Num_RatCalcM])
);
CREATE TABLE [RateioCalculo] (
    [Num_RatCalc] INT,
    [Empresa_RatCalc] SMALLINT,
    [Obra_RatCalc] VARCHAR(5),
    [NumCapRH_RatCalc] INT,
    [DataFolha_RatCalc] DATETIME,
    [TipoProcesso_RatCalc] BIT,
    [NumProc_RatCalc] INT,
    [ValorProcesso_RatCalc] NUMERIC(18,6),
    [Porcentual_RatCalc] NUMERIC(8,5),
    [DataPrevistaPgto_RatCalc] DATETIME,
    [DataPgto_RatCalc] DATETIME,
    [ChequeNominal_RatCalc] VARCHAR(150),
    [CodTv_RatCalc] VARCHAR(5),
    [ValorTribInss_RatCalc] NUMERIC(18,6),
    [ValorTribIrrf_RatCalc] NUMERIC(18,6),
    [ValorTribFGTS_RatCalc] NUMERIC(18,6),
    [ValorFGTS_RatCalc] NUMERIC(18,6),
    [ValorDepFPAS_RatCalc] NUMERIC(18,6),
    [ValorFgtsD_RatCalc] NUMERIC(18,6),
    [ValorTribFgtsD_RatCalc] NUMERIC(18,6),
    [ValorTribInssD_RatCalc] NUMERIC(18,6),
    [ValorTribIrrfD_RatCalc] NUMERIC(18,6),
    [CodPesFav_RatCalc] INT,
    PRIMARY KEY ([Num_RatCalc])
);
CREATE TABLE [RateioDecTerc] (
    [Num_RatDecTerc] INT IDENTITY(1,1),
    [Empresa_RatDecTerc] SMALLINT,
    [Obra_RatDecTerc] VARCHAR(5),
    [NumCapRH_RatDecTerc] INT,
    [DataFolha_RatDecTerc] DATETIME,
    [TipoProcesso_RatDecTerc] BIT,
    [NumProc_RatDecTerc] INT,
    [ValorProcesso_RatDecTerc] NUMERIC(18,6),
    [Porcentual_RatDecTerc] NUMERIC(8,5),
    [DataPrevistaPgto_RatDecTerc] DATETIME,
    [DataPgto_RatDecTerc] DATETIME,
    [ChequeNominal_RatDecTerc] VARCHAR(150),
    [CodTv_RatDecTerc] VARCHAR(5),
    [ValorTribInss_RatDecTerc] NUMERIC(18,6),
    [ValorTribIrrf_RatDecTerc] NUMERIC(18,6),
    [ValorTribFGTS_RatDecTerc] NUMERIC(18,6),
    [ValorFGTS_RatDecTerc] NUMERIC(18,6),
    [CodPesFav_RatDecTerc] INT,
    [ValorDepFPAS_RatDecTerc] NUMERIC(18,6),
    PRIMARY KEY ([Num_RatDecTerc])
);
CREATE TABLE [RateioFerias] (
    [Num_RatFer] INT IDENTITY(1,1),
    [Empresa_RatFer] SMALLINT,
    [Obra_RatFer] VARCHAR(5),
    [NumCapRH_RatFer] INT,
    [NumFer_RatFer] SMALLINT,
    [DataAnoAq_RatFer] DATETIME,
    [TipoProcesso_RatFer] BIT,
    [NumProc_RatFer] INT,
    [ValorProcesso_RatFer] NUMERIC(18,6),
    [Porcentual_RatFer] NUMERIC(8,5),
    [DataPrevistaPgto_RatFer] DATETIME,
    [DataPgto_RatFer] DATETIME,
    [ChequeNominal_RatFer] VARCHAR(150),
    [CodTv_RatFer] VARCHAR(5),
    [ValorTribIrrf_RatFer] NUMERIC(18,6),
    [CodPesFav_RatFer] INT,
    PRIMARY KEY ([Num_RatFer])
);
CREATE TABLE [RateioRescisao] (
    [Num_RatRes] INT,
    [Tipo_RatRes] TINYINT,
    [Empresa_RatRes] SMALLINT,
    [Obra_RatRes] VARCHAR(5),
    [NumCapRH_RatRes] INT,
    [NumRes_RatRes] TINYINT,
    [TipoProcesso_RatRes] BIT,
    [NumProc_RatRes] INT,
    [ValorProcesso_RatRes] NUMERIC(18,6),
    [Porcentual_RatRes] NUMERIC(8,5),
    [DataPrevistaPgto_RatRes] DATETIME,
    [DataPgto_RatRes] DATETIME,
    [ChequeNominal_RatRes] VARCHAR(150),
    [CodTv_RatRes] VARCHAR(5),
    [ValorTribInss_RatRes] NUMERIC(18,6),
    [ValorTribIrrf_RatRes] NUMERIC(18,6),
    [ValorTribFGTS_RatRes] NUMERIC(18,6),
    [ValorFGTS_RatRes] NUMERIC(18,6),
    [ValorDepFPAS_RatRes] NUMERIC(18,6),
    [ValorTribFGTSD_RatRes] NUMERIC(18,6),
    [ValorFGTSD_RatRes] NUMERIC(18,6),
    [ValorFGTSExtrato_RatRes] NUMERIC(18,6),
    [ValorFGTSAnt_RatRes] NUMERIC(18,6),
    [ValorFGTSMulta_RatRes] NUMERIC(18,6),
    [CodPesFav_RatRes] INT,
    [DataRescisao_RatRes] DATETIME,
    [ValorTribInssF_RatRes] NUMERIC(18,6),
    [ValorTribInssD_RatRes] NUMERIC(18,6),
    PRIMARY KEY ([Num_RatRes])
);
CREATE TABLE [ReajusteContrato] (
    [Empresa_rc] SMALLINT,
    [Contrato_rc] INT,
    [Cod_rc] SMALLINT,
    [Retro_rc] TINYINT,
    [Freq_rc] VARCHAR(5),
    [DtCriacao_rc] DATETIME,
    [Quem_rc] VARCHAR(8),
    PRIMARY KEY ([Cod_rc], [Contrato_rc], [Empresa_rc])
);
CREATE TABLE [ReajusteContratoHist] (
    [Empresa_rcHist] SMALLINT,
    [Contrato_rcHist] INT,
    [NumHist_rchist] INT,
    [Cod_rcHist] SMALLINT,
    [Retro_rcHist] TINYINT,
    [Freq_rcHist] VARCHAR(5),
    [DtCriacao_rcHist] DATETIME,
    [Quem_rcHist] VARCHAR(8),
    PRIMARY KEY ([Cod_rcHist], [Contrato_rcHist], [Empresa_rcHist], [NumHist_rchist])
);
CREATE TABLE [RecebAuto] (
    [SeuNum_Rea] BIGINT,
    [Banco_Rea] SMALLINT,
    [NumParcPrc_Rea] INT,
    [TipoPrc_Rea] VARCHAR(3),
    [NumParcGerPrc_Rea] INT,
    [Empresa_rea] SMALLINT,
    [ObraPrc_Rea] VARCHAR(5),
    [NumVendPrc_Rea] INT,
    [Agrupado_Rea] TINYINT,
    [DataEmis_Rea] DATETIME,
    [ValorPar_Rea] NUMERIC(18,6),
    [Status_Rea] INT,
    [ComRes_Rea] TINYINT,
    [ValRes_Rea] NUMERIC(18,6),
    [DataGera_REa] DATETIME,
    [NumArq_Rea] INT,
    [Antecipado_Rea] TINYINT,
    [StatusCarteira_Rea] TINYINT,
    [ValDesc_Rea] NUMERIC(18,6),
    [ValRecebido_Rea] NUMERIC(18,6),
    [ValDescontoCondicional_Rea] NUMERIC(18,6),
    [DataLimiteDescCond_Rea] DATETIME,
    PRIMARY KEY ([Banco_Rea], [Empresa_rea], [NumParcGerPrc_Rea], [NumParcPrc_Rea], [NumVendPrc_Rea], [ObraPrc_Rea], [SeuNum_Rea], [TipoPrc_Rea])
);
CREATE TABLE [RecebAutoConfirmado] (
    [SeuNum_Rea] BIGINT,
    [Banco_Rea] SMALLINT,
    [NumParcPrc_Rea] INT,
    [TipoPrc_Rea] VARCHAR(3),
    [NumParcGerPrc_Rea] INT,
    [Empresa_Rea] SMALLINT,
    [ObraPrc_Rea] VARCHAR(5),
    [NumVendPrc_Rea] INT,
    [Agrupado_Rea] TINYINT,
    [ValorPar_Rea] NUMERIC(18,6),
    [Status_Rea] INT,
    [ComRes_Rea] TINYINT,
    [ValRes_Rea] NUMERIC(18,6),
    [DataGera_REa] DATETIME,
    [NumArq_Rea] INT,
    [Antecipado_Rea] TINYINT,
    [StatusCarteira_Rea] TINYINT,
    [UsrCad_Rea] VARCHAR(8),
    [UsrAlt_Rea] VARCHAR(8),
    [OcorrenciaExclusao_Rea] INT,
    [DataExclusao_Rea] DATETIME,
    [DataEmis_Rea] DATETIME,
    [ValDesc_Rea] NUMERIC(18,6),
    [StatusConstrugiro_Rea] TINYINT,
    [NumBol_Rea] INT,
    [ValDescontoCondicional_Rea] NUMERIC(18,6),
    [DataLimiteDescCond_Rea] DATETIME,
    PRIMARY KEY ([Banco_Rea], [Empresa_Rea], [NumBol_Rea], [NumParcGerPrc_Rea], [NumParcPrc_Rea], [NumVendPrc_Rea], [ObraPrc_Rea], [SeuNum_Rea], [TipoPrc_Rea])
);
CREATE TABLE [RecebePgto] (
    [Empresa_rpg] SMALLINT,
    [NumReceb_Rpg] INT,
    [Tipo_Rpg] VARCHAR(1),
    [NumCont_Rpg] SMALLINT,
    [BancoChq_Rpg] SMALLINT,
    [AgenciaChq_Rpg] VARCHAR(20),
    [ContaChq_Rpg] VARCHAR(20),
    [ProrrogaChq_Rpg] DATETIME,
    [Cheque_Rpg] VARCHAR(15),
    [DataCad_Rpg] DATETIME,
    [Valor_Rpg] NUMERIC(18,6),
    [DescTit_Rpg] TEXT,
    [UserResp_Rpg] VARCHAR(8),
    [User_Rpg] VARCHAR(8),
    [Status_Rpg] TINYINT,
    [BancoDep_Rpg] SMALLINT,
    [DataDep_Rpg] DATETIME,
    [AgenciaDep_Rpg] VARCHAR(20),
    [ContaDep_Rpg] VARCHAR(20),
    [NumDep_Rpg] INT,
    [DataDev_Rpg] DATETIME,
    [Cliente_Rpg] INT,
    [DataConciliacao_Rpg] DATETIME,
    PRIMARY KEY ([Empresa_rpg], [NumCont_Rpg], [NumReceb_Rpg], [Tipo_Rpg])
);
CREATE TABLE [RecebePgtoCartao] (
    [NumReceb_rpc] INT,
    [Tipo_rpc] VARCHAR(1),
    [NumCont_rpc] SMALLINT,
    [Empresa_rpc] SMALLINT,
    [Conta_rpc] VARCHAR(20),
    [Banco_rpc] SMALLINT,
    [NumTerminal_rpc] INT,
    [NSU_rpc] VARCHAR(15),
    [NumReferencia_rpc] VARCHAR(15),
    [CodAutorizacao_rpc] VARCHAR(15),
    [ValorTaxaCartao_rpc] NUMERIC(18,6),
    [Modalidade_rpc] SMALLINT,
    [TotalParcelas_rpc] SMALLINT,
    [NumResumoVenda_rpc] VARCHAR(15),
    [EntSai_Rpc] TINYINT,
    [NumEs_Rpc] INT,
    PRIMARY KEY ([Empresa_rpc], [NumCont_rpc], [NumReceb_rpc], [Tipo_rpc])
);
CREATE TABLE [ReceberRecebidaObras] (
    [NumRrcp_rrco] INT,
    [Empresa_rrco] SMALLINT,
    [Obra_rrco] VARCHAR(5),
    [MesFechadoContabilidade_rrco] BIT,
    [ProcessamentoCompleto_rrco] BIT,
    PRIMARY KEY ([Empresa_rrco], [NumRrcp_rrco], [Obra_rrco])
);
CREATE TABLE [ReceberRecebidaParam] (
    [Num_rrcp] INT IDENTITY(1,1),
    [DataVisao_rrcp] DATETIME,
    [DataCalculo_rrcp] DATETIME,
    [OcultarCustas_rrcp] BIT,
    [Antecipacao_rrcp] BIT,
    [StatusPorDataConciliacao_rrcp] BIT,
    [BuscarParcRecDeVendasCanceladas_rrcp] BIT,
    [DataCancelamentoComoDataCalculo_rrcp] BIT,
    [NomeTabela_rrcp] VARCHAR(50),
    [DataCad_rrcp] DATETIME,
    [UsrCad_rrcp] VARCHAR(8),
    PRIMARY KEY ([Num_rrcp])
);
CREATE TABLE [RecebidasPontuacaoCampanha] (
    [Num_rpc] BIGINT IDENTITY(1,1),
    [NumRpd_rpc] BIGINT,
    [NumCd_rpc] INT,
    PRIMARY KEY ([Num_rpc])
);
CREATE TABLE [RecebidasPontuacaoDesconto] (
    [Num_rpd] BIGINT IDENTITY(1,1),
    [Empresa_rpd] SMALLINT,
    [NumVend_rpd] INT,
    [Obra_rpd] VARCHAR(5),
    [NumParc_rpd] INT,
    [ParcType_rpd] VARCHAR(5),
    [TipoRec_rpd] VARCHAR(3),
    [NumParcGer_rpd] INT,
    [GrupoDesconto_rpd] INT,
    [Recebimento_rpd] TINYINT,
    PRIMARY KEY ([Num_rpd])
);
CREATE TABLE [RecebimentoAssociativoExtrato] (
    [Banco_rae] SMALLINT,
    [CodigoLancameno_rae] VARCHAR(5),
    [DescricaoLancamento_rae] VARCHAR(30),
    [CreditoDebito_rae] VARCHAR(2),
    [ID_rae] INT,
    PRIMARY KEY ([ID_rae])
);
CREATE TABLE [ReconhecimentoControleFinanceiro] (
    [EmpresaEs_rcf] SMALLINT,
    [BancoEs_rcf] SMALLINT,
    [ContaEs_rcf] VARCHAR(20),
    [NumEs_rcf] INT,
    [EntSaiEs_rcf] TINYINT,
    [ControleFinanceiroReconhecido_rcf] BIT,
    [NumRJO_rcf] BIGINT,
    [VendaParcelaGerada_rcf] BIT,
    [EmpVendaOrigem_rcf] SMALLINT,
    [ObraVendaOrigem_rcf] VARCHAR(5),
    [NumVendaOrigem_rcf] INT,
    [EmpVendaGerada_rcf] SMALLINT,
    [ObraVendaGerada_rcf] VARCHAR(5),
    [NumVendaGerada_rcf] INT,
    [TipoParcVendaGerada_rcf] VARCHAR(3),
    [NumParcVendaGerada_rcf] INT,
    [NumParcGerVendaGerada] INT,
    [UsrCad_rcf] VARCHAR(8),
    [DataCad_rcf] DATETIME,
    PRIMARY KEY ([BancoEs_rcf], [ContaEs_rcf], [EmpresaEs_rcf], [EntSaiEs_rcf], [NumEs_rcf])
);
CREATE TABLE [ReconhecimentoJurosObra] (
    [Num_RJO] BIGINT IDENTITY(1,1),
    [NU_CNPJ_AGRUPADOR_RJO] VARCHAR(14),
    [NU_CNPJ_CONSTRUTORA_RJO] VARCHAR(14),
    [NU_APF_RJO] BIGINT,
    [NO_EMPREENDIMENTO_RJO] VARCHAR(50),
    [NU_CPF_CNPJ_MUTUARIO_RJO] VARCHAR(14),
    [NO_MUTUARIO_RJO] VARCHAR(50),
    [NU_CONTRATO_RJO] VARCHAR(30),
    [DT_VENCIMENTO_RJO] DATETIME,
    [DT_PAGAMENTO_RJO] DATETIME,
    [DT_REMESSA_RJO] DATETIME,
    [VR_PAGO_RJO] NUMERIC(18,2),
    [NU_CONTA_CORRENTE_RJO] VARCHAR(20),
    [NO_OPERACAO] TINYINT,
    [UsrCad_RJO] VARCHAR(8),
    [DataCad_RJO] DATETIME,
    [Ativo_RJO] BIT,
    [UsrAtInat_RJO] VARCHAR(8),
    [DataAtInat_RJO] DATETIME,
    PRIMARY KEY ([Num_RJO])
);
CREATE TABLE [RecursoTreinamento] (
    [NumSol_RecTre] INT,
    [NumTipRec_RecTre] INT,
    [Utilizado_RecTre] TINYINT,
    [Qtde_RecTre] NUMERIC(18,6),
    [ValPrecoUnit_RecTre] NUMERIC(18,6),
    [Emp_RecTre] SMALLINT,
    [Anexos_RecTre] TINYINT,
    PRIMARY KEY ([Emp_RecTre], [NumSol_RecTre], [NumTipRec_RecTre])
);
CREATE TABLE [RegistroControleMaterial] (
    [Num_ContMat] INT,
    [ResRec_ContMat] VARCHAR(255),
    [Cod_ContMat] VARCHAR(10),
    [Obra_ContMat] VARCHAR(5),
    [CodFornecedor_ContMat] INT,
    [Aprovado_ContMat] TINYINT,
    [NotaFiscal_ContMat] VARCHAR(50),
    [DtRegistro_ContMat] DATETIME,
    [IdenTLocal_ContMat] TEXT,
    [DtCad_ContMat] DATETIME,
    [UsrAlt_ContMat] VARCHAR(8),
    [DtAlt_ContMat] DATETIME,
    [UsrCad_ContMat] VARCHAR(8),
    [CodResp_ContMat] INT,
    [Emp_ContMat] SMALLINT,
    [Anexos_ContMat] TINYINT,
    [TipoOrigem_ContMat] TINYINT,
    [Origem_ContMat] VARCHAR(100),
    [Entregue_ContMat] BIT,
    PRIMARY KEY ([Cod_ContMat], [Emp_ContMat], [Num_ContMat], [Obra_ContMat])
);
CREATE TABLE [RegistroControleServico] (
    [Num_ContServ] INT,
    [CodServico_ContServ] VARCHAR(10),
    [Obra_ContServ] VARCHAR(5),
    [LocalRegistro_ContServ] VARCHAR(255),
    [DtAbertura_ContServ] DATETIME,
    [DtFechar_ContServ] DATETIME,
    [Aprovado_ContServ] TINYINT,
    [Responsavel_ContServ] VARCHAR(255),
    [Anotacao_ContServ] TEXT,
    [UsrCad_ContServ] VARCHAR(8),
    [DtCad_ContServ] DATETIME,
    [UsrAlt_ContServ] VARCHAR(8),
    [DtAlt_ContServ] DATETIME,
    [CodResp_ContServ] INT,
    [Emp_ContServ] SMALLINT,
    [Anexos_ContServ] TINYINT,
    [TipoOrigem_ContServ] TINYINT,
    [Origem_ContServ] VARCHAR(100),
    PRIMARY KEY ([CodServico_ContServ], [Emp_ContServ], [Num_ContServ], [Obra_ContServ])
);
CREATE TABLE [RegistroNaoConformidade] (
    [Num_RNConf] INT IDENTITY(1,1),
    [DtOcorrencia_RNConf] DATETIME,
    [Local_RNConf] VARCHAR(50),
    [Descri_RNConf] NTEXT,
    [Responsavel_RNConf] VARCHAR(200),
    [EncaminharReg_RNConf] VARCHAR(100),
    [Processo_RNConf] INT,
    [Onde_RNConf] TINYINT,
    [UsrCad_RNConf] VARCHAR(8),
    [DtCad_RNConf] DATETIME,
    [UsrAlt_RNConf] VARCHAR(8),
    [DtAlt_RNConf] DATETIME,
    [NumRelatorio_RNConf] INT,
    [TipoApontamento_RNConf] TINYINT,
    [CodResp_RNConf] INT,
    [Emp_RNConf] SMALLINT,
    [Anexos_RNConf] TINYINT,
    [NumNConfPai_RnConf] INT,
    [Concluida_RNConf] TINYINT,
    [UsrConcluiu_RNConf] VARCHAR(8),
    [DtConcluiu_RNConf] DATETIME,
    [CodCateg_RNConf] VARCHAR(30),
    [NumVtwf_RNConf] INT,
    [Origem_RNConf] VARCHAR(150),
    PRIMARY KEY ([Num_RNConf])
);
CREATE TABLE [RegistroRecebiveisContrato] (
    [Num_rrc] BIGINT,
    [RefExtEmpreendimento_rrc] VARCHAR(36),
    [RefExtContrato_rrc] VARCHAR(36),
    [DataCad_rrc] DATETIME,
    [UserCad_rrc] VARCHAR(8),
    [TipoOperacao_rrc] VARCHAR(1),
    [PayloadBody_rrc] TEXT,
    [PayloadResponse_rrc] TEXT,
    [PayloadBodyCompleto_rrc] TEXT,
    [Empresa_rrc] SMALLINT,
    [Obra_rrc] VARCHAR(5),
    [NumVenda_rrc] INT,
    PRIMARY KEY ([Num_rrc])
);
CREATE TABLE [RegistroRecebiveisDomicilioBancario] (
    [Num_rrdb] BIGINT IDENTITY(1,1),
    [RefExtDomicilio_rrdb] VARCHAR(36),
    [DataCad_rrdb] DATETIME,
    [UsrCad_rrdb] VARCHAR(8),
    [Empresa_rrdb] SMALLINT,
    [NumPcb_rrdb] INT,
    [PayloadBody_rrdb] TEXT,
    [PayloadResponse_rrdb] TEXT,
    [TipoOperacao_rrdb] VARCHAR(1),
    [PayloadBodyCompleto_rrdb] TEXT,
    PRIMARY KEY ([Num_rrdb])
);
CREATE TABLE [RegistroRecebiveisEmpreendimento] (
    [Num_rre] BIGINT IDENTITY(1,1),
    [RefExtEmpreendimento_rre] VARCHAR(36),
    [DataCad_rre] DATETIME,
    [UsrCad_rre] VARCHAR(8),
    [Status_rre] TINYINT,
    [NumMapaConfigEmp_rre] BIGINT,
    [PayloadBody_rre] TEXT,
    [PayloadResponse_rre] TEXT,
    [TipoOperacao_rre] VARCHAR(1),
    [PayloadBodyCompleto_rre] TEXT,
    PRIMARY KEY ([Num_rre])
);
CREATE TABLE [RegistroRecebiveisMutuario] (
    [Num_rrm] BIGINT,
    [TipoOperacao_rrm] VARCHAR(1),
    [DataCad_rrm] DATETIME,
    [UserCad_rrm] VARCHAR(8),
    [CodPes_rrm] INT,
    [PayloadBody_rrm] TEXT,
    [PayloadResponse_rrm] TEXT,
    [PayloadBodyCompleto_rrm] TEXT,
    PRIMARY KEY ([Num_rrm])
);
CREATE TABLE [RegistroRecebiveisMutuarioContato] (
    [Num_rrmc] BIGINT,
    [TipoOperacao_rrmc] VARCHAR(1),
    [DataCad_rrmc] DATETIME,
    [UserCad_rrmc] VARCHAR(8),
    [CodPes_rrmc] INT,
    [RefExtContato_rrmc] VARCHAR(36),
    [PayloadBody_rrmc] TEXT,
    [PayloadResponse_rrmc] TEXT,
    PRIMARY KEY ([Num_rrmc])
);
CREATE TABLE [RegistroRecebiveisParcelaContrato] (
    [Num_rpc] BIGINT,
    [RefExtEmpreendimento_rpc] VARCHAR(36),
    [RefExtContrato_rpc] VARCHAR(36),
    [DataCad_rpc] DATETIME,
    [UserCad_rpc] VARCHAR(8),
    [TipoOperacao_rpc] CHAR(1),
    [PayloadBody_rpc] TEXT,
    [PayloadResponse_rpc] TEXT,
    [PayloadBodyCompleto_rpc] TEXT,
    PRIMARY KEY ([Num_rpc])
);
CREATE TABLE [RegistroRecebiveisQuadraTorre] (
    [Num_rrqt] BIGINT IDENTITY(1,1),
    [DataCad_rrqt] DATETIME,
    [UsrCad_rrqt] VARCHAR(8),
    [PayloadBody_rrqt] TEXT,
    [PayloadResponse_rrqt] TEXT,
    [TipoOperacao_rrqt] VARCHAR(1),
    [NumQTEmpreendimento_rrqt] BIGINT,
    [RefExtEmpreendimento_rrqt] VARCHAR(36),
    [PayloadBodyCompleto_rrpt] TEXT,
    PRIMARY KEY ([Num_rrqt])
);
CREATE TABLE [RegistroRecebiveisUnidade] (
    [Num_rru] BIGINT IDENTITY(1,1),
    [DataCad_rru] DATETIME,
    [UsrCad_rru] VARCHAR(8),
    [EmpresaUnid_rru] SMALLINT,
    [NumProdUnid_rru] INT,
    [NumPerUnid_rru] INT,
    [PayloadBody_rru] TEXT,
    [PayloadResponse_rru] TEXT,
    [TipoOperacao_rru] VARCHAR(1),
    [RefExtEmpreendimento_rru] VARCHAR(36),
    [PayloadBodyCompleto_rru] TEXT,
    PRIMARY KEY ([Num_rru])
);
CREATE TABLE [RegistroRecebiveisVinculoContratoMutuario] (
    [Num_rrvcm] BIGINT,
    [DataCad_rrmc] DATETIME,
    [UserCad_rrmc] VARCHAR(8),
    [CodPes_rrmc] INT,
    [RefExtEmpreendimento_rrmc] VARCHAR(36),
    [RefExtContrato_rrmc] VARCHAR(36),
    [PayloadBody_rrmc] TEXT,
    [PayloadResponse_rrmc] TEXT,
    PRIMARY KEY ([Num_rrvcm])
);
CREATE TABLE [RegistroTreinamento] (
    [NumSol_RegTre] INT,
    [Instrutor_RegTre] INT,
    [DtInicio_RegTre] DATETIME,
    [DtFim_RegTre] DATETIME,
    [CargaHor_RegTre] VARCHAR(50),
    [Observacao_RegTre] VARCHAR(255),
    [Emp_RegTre] SMALLINT,
    [Anexos_RegTre] TINYINT,
    PRIMARY KEY ([Emp_RegTre], [NumSol_RegTre])
);
CREATE TABLE [RegrasInadimplencia] (
    [Id_rin] BIGINT IDENTITY(1,1),
    [DescRegraInad_rin] VARCHAR(255),
    [NumInt_rin] INT,
    [UsrCad_rin] VARCHAR(8),
    [DtCad_rin] DATETIME,
    [UsrAlt_rin] VARCHAR(8),
    [DtAlt_rin] DATETIME,
    [Ativo_rin] BIT,
    PRIMARY KEY ([Id_rin])
);
CREATE TABLE [RegrasInadimplenciaConfig] (
    [Id_ric] BIGINT IDENTITY(1,1),
    [IdRin_ric] BIGINT,
    [JSON_ric] TEXT,
    [UsrCad_ric] VARCHAR(8),
    [DtCad_ric] DATETIME,
    [UsrAlt_ric] VARCHAR(8),
    [DtAlt_ric] DATETIME,
    [Ativo_ric] BIT,
    [IdConfigUau_ric] VARCHAR(50),
    PRIMARY KEY ([Id_ric])
);
CREATE TABLE [RegrasSenhaUAU] (
    [Num_RgrShUau] TINYINT,
    [TamanhoMinimo_RgrShUau] TINYINT,
    [SenhaForte_RgrShUau] BIT,
    [QtdeHistorico_RgrShUau] TINYINT,
    [DiasExpiracao_RgrShUau] TINYINT,
    [InativarUsuario_RgrShUau] BIT,
    [MetodoLogin_RgrShUau] TINYINT,
    [DominioAD_RgrShUau] VARCHAR(255),
    [LoginAutomatico_RgrShUau] BIT,
    PRIMARY KEY ([Num_RgrShUau])
);
CREATE TABLE [Reintegracao] (
    [NumCapRH_Reint] INT,
    [NumReint_Reint] INT,
    [TipoReintegracao_Reint] TINYINT,
    [NumProcesso_Reint] INT,
    [LeiAnistia_Reint] TINYINT,
    [DataRetorno_Reint] DATETIME,
    [DataEfeito_Reint] DATETIME,
    [UsrAlt_Reint] VARCHAR(8),
    [DataAlt_Reint] DATETIME,
    [CAPEstorno_Reint] VARCHAR(30),
    [Observacao_Reint] VARCHAR(255),
    PRIMARY KEY ([NumCapRH_Reint], [NumReint_Reint])
);
CREATE TABLE [RelAdmObraProc] (
    [Empresa_RelProc] SMALLINT,
    [ObraProc_RelProc] VARCHAR(5),
    [NumProc_RelProc] INT,
    [NumParc_RelProc] SMALLINT,
    [NumNfe_RelProc] INT,
    [ObraRelAdm_RelProc] VARCHAR(5),
    [NumRelAdm_RelProc] INT,
    PRIMARY KEY ([Empresa_RelProc], [NumNfe_RelProc], [NumParc_RelProc], [NumProc_RelProc], [NumRelAdm_RelProc], [ObraProc_RelProc], [ObraRelAdm_RelProc])
);
CREATE TABLE [RelAdmObraProcVinc] (
    [Empresa_RelProcVinc] SMALLINT,
    [ObraProc_RelProcVinc] VARCHAR(5),
    [NumProc_RelProcVinc] INT,
    [NumParc_RelProcVinc] SMALLINT,
    [NumNfe_RelProcVinc] INT,
    [ObraRelAdm_RelProcVinc] VARCHAR(5),
    [NumRelAdm_RelProcVinc] INT,
    [NumProcVinc_ProcParVinc] INT,
    [NumParcProcVinc_ProcParVinc] SMALLINT,
    PRIMARY KEY ([Empresa_RelProcVinc], [NumNfe_RelProcVinc], [NumParcProcVinc_ProcParVinc], [NumParc_RelProcVinc], [NumProcVinc_ProcParVinc], [NumProc_RelProcVinc], [NumRelAdm_RelProcVinc], [ObraProc_RelProcVinc], [ObraRelAdm_RelProcVinc])
);
CREATE TABLE [Relacionamento] (
    [Num_rlc] INT,
    [Descr_rlc] VARCHAR(50),
    [Tempo_rlc] INT,
    [UsrCad_rlc] VARCHAR(8),
    [DataCad_rlc] DATETIME,
    [AtInat_rlc] TINYINT,
    PRIMARY KEY ([Num_rlc])
);
CREATE TABLE [RelatorioAdmObra] (
    [Empresa_RelAdmObr] SMALLINT,
    [Obra_RelAdmObr] VARCHAR(5),
    [Num_RelAdmObr] INT,
    [Descricao_RelAdmObr] VARCHAR(150),
    [DataInicio_RelAdmObr] DATETIME,
    [DataTermino_RelAdmObr] DATETIME,
    [UsrAlt_RelAdmObr] VARCHAR(8),
    [DataAlt_RelAdmObr] DATETIME,
    [Anexos_RelAdmObr] TINYINT,
    [EmpFaturar_RelAdmObr] SMALLINT,
    [Aprovado_RelAdmObr] BIT,
    [TipoCaucaoTxAdm_RelAdmObr] BIT,
    [DataAprov_RelAdmObr] DATETIME,
    [UsrAprov_RelAdmObr] VARCHAR(8),
    [CaucaoTxAdm_RelAdmObr] NUMERIC(9,6),
    [ImpostosTxAdm_RelAdmObr] NUMERIC(9,6),
    [PorcTxAdm_RelAdmObr] NUMERIC(18,6),
    [TipoTxAdm_RelAdmObr] BIT,
    [NotaExplicativa_RelAdmObr] VARCHAR(2000),
    PRIMARY KEY ([Empresa_RelAdmObr], [Num_RelAdmObr], [Obra_RelAdmObr])
);
CREATE TABLE [RelatorioConfig] (
    [NumEtc_relc] INT,
    [NumCons_relc] INT,
    [NumEcg_relc] INT,
    [TipoCampo_relc] TINYINT,
    [Campo_relc] VARCHAR(130),
    [IntExtCons_relc] TINYINT,
    [IntExtEstrut_relc] TINYINT,
    PRIMARY KEY ([Campo_relc], [IntExtCons_relc], [IntExtEstrut_relc], [NumCons_relc], [NumEcg_relc], [NumEtc_relc], [TipoCampo_relc])
);
CREATE TABLE [RelatorioParametro] (
    [NumEtc_relp] INT,
    [NumCons_relp] INT,
    [NumEcg_relp] INT,
    [Parametro_relp] VARCHAR(130),
    [Tipo_relp] TINYINT,
    [Descr_relp] VARCHAR(250),
    [ValorDef_relp] NTEXT,
    [IntExtCons_relp] TINYINT,
    [IntExtEstrut_relp] TINYINT,
    [ConsParam_relp] TINYINT,
    [Restrito_relp] TINYINT,
    [MultiSelecao_relp] BIT,
    PRIMARY KEY ([IntExtCons_relp], [IntExtEstrut_relp], [NumCons_relp], [NumEcg_relp], [NumEtc_relp], [Parametro_relp])
);
CREATE TABLE [RelatorioParametroUsuario] (
    [NumEtcRelp_rpu] INT,
    [NumConsRelp_rpu] INT,
    [NumEcgRelp_rpu] INT,
    [ParametroRelp_rpu] VARCHAR(130),
    [IntExtConsRelp_rpu] TINYINT,
    [IntExtEstrutRelp_rpu] TINYINT,
    [Usr_rpu] VARCHAR(8),
    [ValorDef_rpu] NTEXT,
    PRIMARY KEY ([IntExtConsRelp_rpu], [IntExtEstrutRelp_rpu], [NumConsRelp_rpu], [NumEcgRelp_rpu], [NumEtcRelp_rpu], [ParametroRelp_rpu], [Usr_rpu])
);
CREATE TABLE [RelatorioTexto] (
    [NumEtc_reltxt] INT,
    [Num_reltxt] INT,
    [Designer_reltxt] NTEXT,
    [NumCons_reltxt] INT,
    [NumEcg_reltxt] INT,
    [Descricao_reltxt] VARCHAR(250),
    [IntExtCons_reltxt] TINYINT,
    [IntExtEstrut_reltxt] TINYINT,
    PRIMARY KEY ([IntExtCons_reltxt], [IntExtEstrut_reltxt], [NumCons_reltxt], [NumEcg_reltxt], [NumEtc_reltxt], [Num_reltxt])
);
CREATE TABLE [RemessaTerceirizadaEmpObr] (
    [Empresa_rte] SMALLINT,
    [Obra_rte] VARCHAR(5),
    [CodigoTerceirizada_rte] VARCHAR(15),
    PRIMARY KEY ([Empresa_rte], [Obra_rte])
);
CREATE TABLE [RendimentosExternosREINF] (
    [NumRend_ree] INT IDENTITY(1,1),
    [Empresa_ree] SMALLINT,
    [PeriodoApur_ree] DATETIME,
    [TpInscEstab_ree] TINYINT,
    [NrInscEstab_ree] VARCHAR(14),
    [Beneficiario_ree] VARCHAR(14),
    [NatRend_ree] VARCHAR(5),
    [DataFG_ree] DATETIME,
    [ValorRendBruto_ree] NUMERIC(18,2),
    [XMLEvento_ree] TEXT,
    [IdRegistro_ree] VARCHAR(40),
    [UsrCad_ree] VARCHAR(8),
    [DataCad_ree] DATETIME,
    PRIMARY KEY ([NumRend_ree])
);
CREATE TABLE [RequisicaoCompra] (
    [Empresa_ReqComp] SMALLINT,
    [Obra_ReqComp] VARCHAR(5),
    [NumPed_ReqComp] INT,
    [Num_ReqComp] INT,
    [CodForn_ReqComp] INT,
    [Estagio_ReqComp] TINYINT,
    [NumOC_ReqComp] INT,
    [NumAc_ReqComp] INT,
    [NumPedFrete_ReqComp] INT,
    [Confirmada_ReqComp] TINYINT,
    [Tipo_ReqComp] TINYINT,
    [NumReqG_ReqComp] INT,
    [Origem_ReqComp] TINYINT,
    [ReqFatDireto_ReqComp] INT,
    [DiasPgtoAposEmissaoNF_ReqComp] SMALLINT,
    [ControlaEst_ReqComp] TINYINT,
    [AcompEnt_ReqComp] TINYINT,
    [DtPrevisaoEnt_ReqComp] DATETIME,
    [DtVencimento_ReqComp] DATETIME,
    PRIMARY KEY ([Empresa_ReqComp], [NumPed_ReqComp], [Obra_ReqComp])
);
CREATE TABLE [RequisicaoEstoqueMob] (
    [NumReqEst_rest] BIGINT IDENTITY(1,1),
    [EmpresaReqEst_rest] SMALLINT,
    [ObraReqEst_rest] VARCHAR(5),
    [MesReqEst_rest] DATETIME,
    [EmergencialReqEst_rest] BIT,
    [CodRespReqEst_rest] INT,
    [ObservacaoReqEst_rest] TEXT,
    [StatusReqEst_rest] TINYINT,
    [UsrCadReqEst_rest] VARCHAR(8),
    [DataCadReqEst_rest] DATETIME,
    [Anexos_rest] TINYINT,
    [AprovadaReqEst_rest] BIT,
    [CodPersonReqEst_rest] INT,
    PRIMARY KEY ([EmpresaReqEst_rest], [NumReqEst_rest], [ObraReqEst_rest])
);
CREATE TABLE [RequisicaoParametrosProjecao] (
    [Empresa_rpp] SMALLINT,
    [Obra_rpp] VARCHAR(5),
    [NumPedReq_rpp] INT,
    [CategMovFin_rpp] VARCHAR(5),
    [Banco_rpp] SMALLINT,
    [Conta_rpp] VARCHAR(20),
    [QtdeParc_rpp] INT,
    [DataInicParc_rpp] DATETIME,
    [TipoVencParc_rpp] VARCHAR(5),
    PRIMARY KEY ([Empresa_rpp], [NumPedReq_rpp], [Obra_rpp])
);
CREATE TABLE [RequisicaoProjecao] (
    [Empresa_ReqProj] SMALLINT,
    [Obra_ReqProj] VARCHAR(5),
    [NumPedReq_ReqProj] INT,
    [NumParc_ReqProj] INT,
    [DataPag_ReqProj] DATETIME,
    [ValorParc_ReqProj] NUMERIC(18,6),
    [PorcParc_ReqProj] NUMERIC(18,6),
    PRIMARY KEY ([Empresa_ReqProj], [NumParc_ReqProj], [NumPedReq_ReqProj], [Obra_ReqProj])
);
CREATE TABLE [Requisicoes] (
    [Empresa_req] SMALLINT,
    [NumRequisicao_req] INT,
    [Obs_req] VARCHAR(2000),
    [UsrCad_req] VARCHAR(8),
    [DataCad_req] DATETIME,
    [Tipo_req] TINYINT,
    [Obra_req] VARCHAR(5),
    [NumReqEmp_Req] VARCHAR(20),
    [CodPesRetirou_Req] INT,
    PRIMARY KEY ([Empresa_req], [NumRequisicao_req])
);
CREATE TABLE [RequisicoesFaturamentoDireto] (
    [Num_rfd] INT IDENTITY(1,1),
    [Empresa_rfd] SMALLINT,
    [Contrato_rfd] INT,
    PRIMARY KEY ([Num_rfd])
);
CREATE TABLE [Reserva] (
    [Empresa_rsv] SMALLINT,
    [NumProd_rsv] INT,
    [NumPer_rsv] INT,
    [Num_rsv] INT,
    [CodDvg_rsv] SMALLINT,
    [Vendedor_rsv] INT,
    [Login_rsv] VARCHAR(8),
    [Data_rsv] DATETIME,
    [Periodo_rsv] INT,
    [Cliente_rsv] VARCHAR(150),
    [Fone_rsv] VARCHAR(30),
    [TempoIndet_rsv] TINYINT,
    [Status_rsv] TINYINT,
    [NumProposta_rsv] INT,
    [DataConfir_rsv] DATETIME,
    [UsrConfir_rsv] VARCHAR(8),
    [UsrCancel_rsv] VARCHAR(8),
    [DataCancel_rsv] DATETIME,
    [Anexos_rsv] TINYINT,
    [NumConf_rsv] INT,
    [CodPesConfir_rsv] INT,
    [GeraTaxaReserva_rsv] BIT,
    [ValReserva_rsv] NUMERIC(18,6),
    [ReservaPaga_rsv] BIT,
    [Banco_rsv] SMALLINT,
    [Conta_rsv] VARCHAR(20),
    [NumEs_rsv] INT,
    [EntSai_rsv] TINYINT,
    [DataCad_rsv] DATETIME,
    PRIMARY KEY ([Empresa_rsv], [NumPer_rsv], [NumProd_rsv], [Num_rsv])
);
CREATE TABLE [RespAmbTrab] (
    [Num_ResAmbTr] INT,
    [NumExpRFun_ResAmbTr] SMALLINT,
    [NumCapRH_ResAmbTr] INT,
    [CodResp_ResAmbTr] INT,
    [DataInicio_ResAmbTr] DATETIME,
    [DataTermino_ResAmbTr] DATETIME,
    [NisResp_ResAmbTr] VARCHAR(20),
    [DataAlt_ResAmbTr] DATETIME,
    [UsrAlt_ResAmbTr] VARCHAR(8),
    PRIMARY KEY ([NumCapRH_ResAmbTr], [NumExpRFun_ResAmbTr], [Num_ResAmbTr])
);
CREATE TABLE [Respostas] (
    [Num_Resp] SMALLINT,
    [Descr_Resp] VARCHAR(30),
    PRIMARY KEY ([Num_Resp])
);
CREATE TABLE [RespostasQuest] (
    [NumPergForm_Resp] SMALLINT,
    [NumForm_Resp] SMALLINT,
    [Observ_Resp] NTEXT,
    [IdentQuest_Resp] VARCHAR(100),
    [NumValResp_Resp] INT,
    [UsrCad_Resp] VARCHAR(8),
    [DataCad_Resp] DATETIME,
    [Num_Resp] INT,
    [Peso_Resp] NUMERIC(18,6),
    PRIMARY KEY ([IdentQuest_Resp], [NumForm_Resp], [NumPergForm_Resp], [NumValResp_Resp], [Num_Resp])
);
CREATE TABLE [RevisaoGeral] (
    [Codigo_RevGer] INT,
    [Descricao_RevGer] VARCHAR(140),
    [FreqUtilizacao_RevGer] NUMERIC(18,6),
    [AntUtilizacao_RevGer] NUMERIC(18,6),
    [FreqDia_RevGer] INT,
    [AntDia_RevGer] INT,
    [Instrucao_RevGer] VARCHAR(500),
    [Anexos_RevGer] TINYINT,
    [DataAlt_RevGer] DATETIME,
    [UsrAlt_RevGer] VARCHAR(8),
    PRIMARY KEY ([Codigo_RevGer])
);
CREATE TABLE [RevisaoInsumo] (
    [CodRevGer_RevIns] INT,
    [CodIns_RevIns] VARCHAR(10),
    PRIMARY KEY ([CodRevGer_RevIns], [CodIns_RevIns])
);
CREATE TABLE [RevisaoPatrimonio] (
    [NumPat_RevPat] INT,
    [CodRevGer_RevPat] INT,
    [FreqUtilizacao_RevPat] NUMERIC(18,6),
    [AntUtilizacao_RevPat] NUMERIC(18,6),
    [FreqDia_RevPat] INT,
    [AntDia_RevPat] INT,
    [Instrucao_RevPat] VARCHAR(500),
    [Status_RevPat] BIT,
    [HodoInicial_RevPat] NUMERIC(18,6),
    [DataInicial_RevPat] DATETIME,
    [Anexos_RevPat] TINYINT,
    [DataAlt_RevPat] DATETIME,
    [UsrAlt_RevPat] VARCHAR(8),
    PRIMARY KEY ([CodRevGer_RevPat], [NumPat_RevPat])
);
CREATE TABLE [RevisaoProgramada] (
    [NumPat_RevProg] INT,
    [CodRevPat_RevProg] INT,
    [Num_RevProg] INT,
    [Programacao_RevProg] TINYINT,
    [Prioridade_RevProg] INT,
    [DataPrevista_RevProg] DATETIME,
    [DataInicio_RevProg] DATETIME,
    [DataTermino_RevProg] DATETIME,
    [HodometroParada_RevProg] NUMERIC(18,6),
    [HodometroRetorno_RevProg] NUMERIC(18,6),
    [ValorPrevisto_RevProg] NUMERIC(18,6),
    [Status_RevProg] TINYINT,
    [DataAlt_RevProg] DATETIME,
    [UsrAlt_RevProg] VARCHAR(8),
    PRIMARY KEY ([CodRevPat_RevProg], [NumPat_RevProg], [Num_RevProg])
);
CREATE TABLE [RiscoAmbTrab] (
    [CodAmbTr_riscAmbTr] VARCHAR(30),
    [CodTes_riscAmbTr] VARCHAR(20),
    [TipoTabTes_riscAmbTr] SMALLINT,
    [UtilizEPC_riscAmbTr] TINYINT,
    [DataAlt_riscAmbTr] DATETIME,
    [UsrAlt_riscAmbTr] VARCHAR(8),
    PRIMARY KEY ([CodAmbTr_riscAmbTr], [CodTes_riscAmbTr], [TipoTabTes_riscAmbTr])
);
CREATE TABLE [RiscoAmbTrabFunc] (
    [Num_RiscAmb] INT,
    [NumCapRH_RiscAmb] INT,
    [NumExpRFun_RiscAmb] SMALLINT,
    [NumAmbTrF_RiscAmb] SMALLINT,
    [CodTes_RiscAmb] VARCHAR(20),
    [TipoTabela_RiscAmb] SMALLINT,
    [IntConc_RiscAmb] VARCHAR(15),
    [TecMedicao_RiscAmb] VARCHAR(40),
    [UtilizEPC_RiscAmb] TINYINT,
    [UtilizEPI_RiscAmb] TINYINT,
    [DataAlt_RiscAmb] DATETIME,
    [UsrAlt_RiscAmb] VARCHAR(8),
    [DataAltExp_RiscAmb] DATETIME,
    PRIMARY KEY ([NumAmbTrF_RiscAmb], [NumCapRH_RiscAmb], [NumExpRFun_RiscAmb], [Num_RiscAmb])
);
CREATE TABLE [RiscoAmbienteTrabalho] (
    [CodAmbTr_rat] VARCHAR(30),
    [CodTes_rat] VARCHAR(20),
    [TipoTabTes_rat] SMALLINT,
    [UtilizEPC_rat] TINYINT,
    [UsrAlt_rat] VARCHAR(8),
    [DataAlt_rat] DATETIME,
    [CodObr_rat] VARCHAR(5),
    [EmpObr_rat] SMALLINT,
    PRIMARY KEY ([CodAmbTr_rat], [CodObr_rat], [CodTes_rat], [EmpObr_rat])
);
CREATE TABLE [SPCSerasa] (
    [Num_spc] INT,
    [Empresa_spc] SMALLINT,
    [Obra_spc] VARCHAR(5),
    [NumVen_spc] INT,
    [TipoPar_spc] VARCHAR(3),
    [NumParc_spc] INT,
    [NumParcGer_spc] INT,
    [ValParc_spc] NUMERIC(18,2),
    [UsrCad_spc] VARCHAR(8),
    [CodPes_spc] INT,
    [DataCad_spc] DATETIME,
    [Status_spc] TINYINT,
    [UsrBaixa_spc] VARCHAR(8),
    [DataBaixa_spc] DATETIME,
    [DataVenc_spc] DATETIME,
    [EnviadoPara_spc] TINYINT,
    [NovoIdContrato_spc] TINYINT,
    [RastreioEnvio_spc] TEXT,
    PRIMARY KEY ([Num_spc])
);
CREATE TABLE [SPEDPisCofinsObraReceita] (
    [Empresa_spor] SMALLINT,
    [Obra_spor] VARCHAR(5),
    [CampoParcela_spor] TINYINT,
    [TipoReceita_spor] TINYINT,
    PRIMARY KEY ([CampoParcela_spor], [Empresa_spor], [Obra_spor])
);
CREATE TABLE [SPEDPisCofinsProjeto] (
    [NumMpprj_spcp] INT,
    [NumCspc_spcp] INT,
    PRIMARY KEY ([NumCspc_spcp], [NumMpprj_spcp])
);
CREATE TABLE [Saida] (
    [Empresa_sai] SMALLINT,
    [NumSai_sai] INT,
    [Obra_sai] VARCHAR(5),
    [Ins_sai] VARCHAR(10),
    [NumProc_sai] INT,
    [NumRequisicao_Sai] INT,
    [NumOC_sai] INT,
    [NumCot_sai] INT,
    [ControlaEst_sai] TINYINT,
    [Qtde_sai] NUMERIC(18,6),
    [ValPrecoUnit_sai] NUMERIC(18,6),
    [DataCad_sai] DATETIME,
    [UsrCad_sai] VARCHAR(8),
    [DocFiscal_sai] VARCHAR(20),
    [Cap_Sai] VARCHAR(30),
    [HistLanc_Sai] VARCHAR(500),
    [CodLocArm_Sai] VARCHAR(10),
    [ProdUnid_Sai] INT,
    [NumPerUnid_Sai] INT,
    [CodUn_Sai] VARCHAR(5),
    [NumDev_sai] INT,
    PRIMARY KEY ([Empresa_sai], [NumSai_sai])
);
CREATE TABLE [SaidaRequisicaoEstoqueMob] (
    [NumReqEst_saitens] BIGINT,
    [NumItemReq_saitens] BIGINT,
    [NumSaiReqEst_saitens] BIGINT IDENTITY(1,1),
    [EmpresaReqEst_saitens] SMALLINT,
    [ObraReqEst_saitens] VARCHAR(5),
    [StatusSaida_saitens] TINYINT,
    [ObservacaoSaida_saitens] TEXT,
    [UsrCadReqEst_saitens] VARCHAR(8),
    [DataCadReqEst_saitens] DATETIME,
    [QuantSaiReqEst_saitens] NUMERIC(18,9),
    PRIMARY KEY ([NumItemReq_saitens], [NumReqEst_saitens], [NumSaiReqEst_saitens])
);
CREATE TABLE [SalarioFunc] (
    [CodPes_SalF] INT,
    [Num_SalF] INT,
    [NumCapRH_SalF] INT,
    [Renda_SalF] NUMERIC(18,6),
    [Moeda_SalF] VARCHAR(5),
    [UsrCad_SalF] VARCHAR(8),
    [DataCad_SalF] DATETIME,
    [UsrAlt_SalF] VARCHAR(8),
    [DataAlt_SalF] DATETIME,
    PRIMARY KEY ([CodPes_SalF], [Num_SalF])
);
CREATE TABLE [SaldoConta] (
    [Empresa_sdcc] SMALLINT,
    [Banco_sdcc] SMALLINT,
    [Conta_sdcc] VARCHAR(20),
    [Data_sdcc] DATETIME,
    [Saldo_sdcc] NUMERIC(18,6),
    [Calculado_sdcc] TINYINT,
    PRIMARY KEY ([Empresa_sdcc], [Banco_sdcc], [Conta_sdcc], [Data_sdcc])
);
CREATE TABLE [SecuritizacaoCAP] (
    [NumSec_sca] INT,
    [CapPrincipal_sca] VARCHAR(30),
    [CapJuros_sca] VARCHAR(30),
    [CapCorrecao_sca] VARCHAR(30),
    [CapMulta_sca] VARCHAR(30),
    [CapJurosAtr_sca] VARCHAR(30),
    [CapCorrecaoAtr_sca] VARCHAR(30),
    [CapAcrescimo_sca] VARCHAR(30),
    [CapDesconto_sca] VARCHAR(30),
    [CapDescontoAntec_sca] VARCHAR(30),
    [CapTaxaBol_sca] VARCHAR(30),
    [CapDescontoCusta_sca] VARCHAR(30),
    [CapRepasse_sca] VARCHAR(30),
    [CapDescontoCondicional_sca] VARCHAR(30),
    [CapPrincipalFluxoPGTO_sca] VARCHAR(30),
    [CapJurosFluxoPGTO_sca] VARCHAR(30),
    [CapCorrecaoFluxoPGTO_sca] VARCHAR(30),
    [CapMultaFluxoPGTO_sca] VARCHAR(30),
    [CapJurosAtrFluxoPGTO_sca] VARCHAR(30),
    PRIMARY KEY ([NumSec_sca])
);
CREATE TABLE [SecuritizacaoEtapa] (
    [NumBloco_SecEt] INT,
    [NumCat_SecEt] INT,
    [NumCatTAC_SecEt] INT,
    [TxBanco_SecEt] NUMERIC(8,5),
    [PorcTAC_SecEt] NUMERIC(8,5),
    [ValorTAC_SecEt] NUMERIC(18,6),
    [DataDesconto_SecEt] DATETIME,
    [VPLCarteira_SecEt] NUMERIC(18,6),
    [PorcRecebivel_SecEt] NUMERIC(8,5),
    [UsrCad_SecEt] VARCHAR(8),
    [DataCad_SecEt] DATETIME,
    [UsrAlt_SecEt] VARCHAR(8),
    [DataAlt_SecET] DATETIME
);
CREATE TABLE [SecuritizacaoParcelaVenda] (
    [Num_parven] INT IDENTITY(1,1),
    [NumSec_parven] INT,
    [Empresa_parven] SMALLINT,
    [Obra_parven] VARCHAR(5),
    [NumVend_parven] INT,
    [TipoParc_parven] VARCHAR(3),
    [NumParc_parven] INT,
    [NumParcGer_parven] INT,
    [UsrCad_parver] VARCHAR(8),
    [DataCad_parven] DATETIME,
    PRIMARY KEY ([Num_parven])
);
CREATE TABLE [SequenciaParcelaProcesso] (
    [Empresa_pps] SMALLINT,
    [Obra_pps] VARCHAR(5),
    [NumProc_pps] INT,
    [NumParc_pps] INT,
    [NumSeqParcela_pps] INT,
    PRIMARY KEY ([Empresa_pps], [NumParc_pps], [NumProc_pps], [Obra_pps])
);
CREATE TABLE [SeriesValidasNF] (
    [Serie_sv] VARCHAR(5),
    [Icms_sv] NUMERIC(18,6),
    [AtInat_sv] TINYINT,
    [UsoPara_sv] TINYINT,
    [NumMnf_sv] INT,
    [SubSerie_sv] VARCHAR(3),
    [DataCad_sv] DATETIME,
    [UsrCad_sv] VARCHAR(8),
    PRIMARY KEY ([Serie_sv])
);
CREATE TABLE [ServItemManut] (
    [CodPes_ServMnt] INT,
    [NumItem_ServMnt] INT,
    [NumMnt_ServMnt] INT,
    [NumPat_ServMnt] INT,
    [PorcentServ_ServMnt] NUMERIC(18,6),
    PRIMARY KEY ([CodPes_ServMnt], [NumItem_ServMnt], [NumMnt_ServMnt], [NumPat_ServMnt])
);
CREATE TABLE [ServicoFechado] (
    [Num_sf] INT IDENTITY(1,1),
    [Empresa_sf] SMALLINT,
    [Obra_sf] VARCHAR(5),
    [MesVo_sf] DATETIME,
    [MesPl_sf] DATETIME,
    [Item_sf] VARCHAR(50),
    [Comp_sf] VARCHAR(10),
    [Prod_sf] INT,
    [Contrato_sf] INT,
    [Sequencia_sf] VARCHAR(20),
    [Tipo_sf] TINYINT,
    [Qtde_sf] NUMERIC(18,6),
    PRIMARY KEY ([Num_sf])
);
CREATE TABLE [ServicosTipologiaProducao] (
    [Num_stp] INT IDENTITY(1,1),
    [Obra_stp] VARCHAR(5),
    [Empresa_stp] SMALLINT,
    [CodTipProd_stp] VARCHAR(30),
    [Item_stp] VARCHAR(50),
    [Serv_stp] VARCHAR(10),
    [Prod_stp] INT,
    [Contrato_stp] INT,
    PRIMARY KEY ([Num_stp])
);
CREATE TABLE [SiPend] (
    [Empresa_si] SMALLINT,
    [Obra_si] VARCHAR(5),
    [Ins_si] VARCHAR(10),
    [Comp_si] VARCHAR(10),
    [Item_si] VARCHAR(50),
    [Qdade_si] NUMERIC(30,18),
    [Preco_si] NUMERIC(30,18),
    [PlMes_si] DATETIME,
    [Contrato_si] INT,
    [Prod_si] INT,
    [Porc_si] NUMERIC(18,17),
    [PorcDesembolso_si] NUMERIC(18,17),
    [CoefPL_si] NUMERIC(18,6),
    [PrecoPL_si] NUMERIC(18,6),
    PRIMARY KEY ([Comp_si], [Contrato_si], [Empresa_si], [Ins_si], [Item_si], [Obra_si], [PlMes_si], [Prod_si])
);
CREATE TABLE [SiSaida] (
    [Num_sisai] INT IDENTITY(1,1),
    [Empresa_sisai] SMALLINT,
    [Obra_sisai] VARCHAR(5),
    [NumSai_sisai] INT,
    [NumProc_sisai] INT,
    [InsumoProc_sisai] VARCHAR(10),
    [Item_sisai] VARCHAR(50),
    [Prod_sisai] INT,
    [Contrato_sisai] INT,
    [Comp_sisai] VARCHAR(10),
    [InsumoPL_sisai] VARCHAR(10),
    [PLMes_sisai] DATETIME,
    [QtdeSaida_sisai] NUMERIC(18,6),
    [Qtde_sisai] NUMERIC(30,18),
    [Preco_sisai] NUMERIC(30,18),
    [Total_sisai] NUMERIC(18,6),
    [ValDiferenca_sisai] NUMERIC(30,18),
    PRIMARY KEY ([Num_sisai])
);
CREATE TABLE [SimulacoesConf] (
    [Empresa_Smlc] SMALLINT,
    [ObraCot_Smlc] VARCHAR(5),
    [Numero_Smlc] SMALLINT,
    [Numcot_Smlc] INT,
    [ValorTot_Smlc] NUMERIC(18,6),
    [Data_Smlc] DATETIME,
    [Usr_Smlc] VARCHAR(8),
    [IpiTotal_Smlc] NUMERIC(18,6),
    [Aprovada_Smlc] TINYINT,
    [Frete_Smlc] TINYINT,
    [DataConf_Smlc] DATETIME,
    [UsrConf_Smlc] VARCHAR(8),
    [Anexos_smlc] TINYINT,
    [FechamentoAprovado_Smlc] TINYINT,
    PRIMARY KEY ([Empresa_Smlc], [Numcot_Smlc], [Numero_Smlc], [ObraCot_Smlc])
);
CREATE TABLE [SimulacoesGeral] (
    [NumCotG_SmlG] INT,
    [UsrCad_SmlG] VARCHAR(8),
    [DataCad_SmlG] DATETIME,
    [Num_SmlG] INT,
    PRIMARY KEY ([NumCotG_SmlG], [Num_SmlG])
);
CREATE TABLE [SindContribuicao] (
    [CodPes_SindCont] INT,
    [Tipo_SindCont] TINYINT,
    [CodProvDesc_SindCont] SMALLINT,
    [UrsCad_SindCont] VARCHAR(8),
    [DataCad_SindCont] DATETIME,
    [UrsAlt_SindCont] VARCHAR(8),
    [DataAlt_SindCont] DATETIME,
    [TipoDecTerc_SindCont] TINYINT,
    PRIMARY KEY ([CodPes_SindCont], [TipoDecTerc_SindCont], [Tipo_SindCont])
);
CREATE TABLE [SindProvDesc] (
    [CodPes_SindAd] INT,
    [CodProvDesc_SindAd] SMALLINT,
    [CodPrDesAcum_SindAd] SMALLINT,
    [PorcTempo_SindAd] NUMERIC(18,6),
    PRIMARY KEY ([CodPes_SindAd], [CodProvDesc_SindAd])
);
CREATE TABLE [SituacaoFunc] (
    [Codigo_SitF] VARCHAR(2),
    [Descricao_SitF] VARCHAR(30),
    PRIMARY KEY ([Codigo_SitF])
);
CREATE TABLE [SituacaoMilitar] (
    [Codigo_SitM] VARCHAR(2),
    [Descricao_SitM] VARCHAR(30),
    PRIMARY KEY ([Codigo_SitM])
);
CREATE TABLE [SituacaoRAIS] (
    [Codigo_SitR] VARCHAR(2),
    [Descricao_SitR] VARCHAR(30),
    PRIMARY KEY ([Codigo_SitR])
);
CREATE TABLE [SituacaoTributaria] (
    [Num_st] INT,
    [Codigo_st] VARCHAR(3),
    [Descricao_st] VARCHAR(255),
    [Tipo_st] TINYINT,
    [AtInat_st] TINYINT,
    [UsrCad_st] VARCHAR(8),
    [DataCad_st] DATETIME,
    [ExigeTributacao_st] BIT,
    PRIMARY KEY ([Num_st])
);
CREATE TABLE [SolicitacaoAprovacaoPlanejamento] (
    [Num_sap] INT IDENTITY(1,1),
    [Empresa_sap] SMALLINT,
    [Obra_sap] VARCHAR(5),
    [Origem_sap] TINYINT,
    [StatusAprovacao_sap] TINYINT,
    [ValorImpactoCustoObra_sap] NUMERIC(18,6),
    [Observacao_sap] VARCHAR(800),
    [UsrCad_sap] VARCHAR(8),
    [DataCad_sap] DATETIME,
    [UsrAprov_sap] VARCHAR(8),
    [DataAprovacao_sap] DATETIME,
    [NumCot_sap] INT,
    [NumSimu_sap] SMALLINT,
    [CodForn_sap] INT,
    [Anexo_sap] TINYINT,
    [Justificativa_sap] VARCHAR(800),
    [NumContrato_sap] INT,
    [NumProc_sap] INT,
    [NumParc_sap] SMALLINT,
    PRIMARY KEY ([Num_sap])
);
CREATE TABLE [SolicitarTreinamento] (
    [Emp_SolTre] SMALLINT,
    [Num_SolTre] INT,
    [Solicitante_SolTre] VARCHAR(150),
    [NumTipTre_SolTre] INT,
    [Local_SolTre] VARCHAR(255),
    [DtInicio_SolTre] DATETIME,
    [DtFim_SolTre] DATETIME,
    [CargaHor_SolTre] VARCHAR(50),
    [Assunto_SolTre] VARCHAR(1500),
    [Justificativa_SolTre] VARCHAR(1500),
    [UsrCad_SolTre] VARCHAR(8),
    [DtCad_SolTre] DATETIME,
    [UsrAlt_SolTre] VARCHAR(8),
    [DtAlt_SolTre] DATETIME,
    [Eficacia_SolTre] TINYINT,
    [Status_SolTre] TINYINT,
    [Aprovacao_SolTre] VARCHAR(50),
    [RespAprovar_SolTre] VARCHAR(255),
    [DtAprovar_SolTre] DATETIME,
    [ProcedeAprovar_SolTre] TINYINT,
    [ObsAprovar_SolTre] VARCHAR(255),
    [UsrRespAprovar_SolTre] VARCHAR(8),
    [CodSol_SolTre] INT,
    [Anexos_SolTre] TINYINT,
    [Obra_SolTre] VARCHAR(5),
    PRIMARY KEY ([Emp_SolTre], [Num_SolTre])
);
CREATE TABLE [StatusCobranca] (
    [Codigo_stc] INT,
    [Desc_stc] VARCHAR(50),
    [Anexos_stc] TINYINT,
    [Status_stc] BIT,
    [DataCad_stc] DATETIME,
    [UsrCad_stc] VARCHAR(8),
    PRIMARY KEY ([Codigo_stc])
);
CREATE TABLE [StatusEscritura] (
    [Codigo_ste] INT,
    [Desc_ste] VARCHAR(50),
    [Anexos_ste] TINYINT,
    [Status_ste] BIT,
    [DataCad_ste] DATETIME,
    [UsrCad_ste] VARCHAR(8),
    [AdicionarStatusNaVenda_ste] TINYINT,
    PRIMARY KEY ([Codigo_ste])
);
CREATE TABLE [SubGrupoPatrimonio] (
    [Codigo_SubGrPat] INT,
    [Descricao_SubGrPat] VARCHAR(180),
    [DataAlt_SubGrPat] DATETIME,
    [CodGrPat_SubGrPat] INT,
    [UsrAlt_SubGrPat] VARCHAR(8),
    PRIMARY KEY ([Codigo_SubGrPat])
);
CREATE TABLE [TabAjusteApuracaoICMS] (
    [Codigo_taai] VARCHAR(10),
    [Descricao_taai] VARCHAR(255),
    [TipoAjuste_taai] TINYINT,
    [DispositivoLegal_taai] VARCHAR(155),
    [DataInicio_taai] DATETIME,
    [DataFim_taai] DATETIME,
    [UsrCad_taai] VARCHAR(8),
    [DataCad_taai] DATETIME,
    [AtInat_taai] TINYINT,
    [Finalidade_taai] TINYINT,
    [AliquotaICMSFixa_taai] BIT,
    [PorcICMS_taai] NUMERIC(18,6),
    PRIMARY KEY ([Codigo_taai])
);
CREATE TABLE [TabBeneficioFiscalICMS] (
    [Codigo_tbfi] VARCHAR(10),
    [Descricao_tbfi] VARCHAR(255),
    [DispositivoLegal_tbfi] VARCHAR(155),
    [UsrCad_tbfi] VARCHAR(8),
    [DataCad_tbfi] DATETIME,
    [AtInat_tbfi] TINYINT,
    PRIMARY KEY ([Codigo_tbfi])
);
CREATE TABLE [TabCEST] (
    [Codigo_cest] VARCHAR(7),
    [Descricao_cest] VARCHAR(500),
    [UsrCad_cest] VARCHAR(8),
    [DataCad_cest] DATETIME,
    [AtInat_cest] TINYINT,
    PRIMARY KEY ([Codigo_cest])
);
CREATE TABLE [TabCodigoESocial] (
    [Num_tces] INT IDENTITY(1,1),
    [Tipo_tces] INT,
    [CodESocial_tces] VARCHAR(10),
    [Descricao_tces] VARCHAR(500),
    [DataAlt_tces] DATETIME,
    [UsrAlt_tces] VARCHAR(8),
    [Observacao_tces] VARCHAR(1000),
    [AtInat_tces] TINYINT,
    PRIMARY KEY ([Num_tces])
);
CREATE TABLE [TabCodigoServicoSRF] (
    [Codigo_csrf] VARCHAR(5),
    [Descr_csrf] VARCHAR(500),
    [AtInat_csrf] TINYINT,
    [DataCad_csrf] DATETIME,
    [UsrCad_csrf] VARCHAR(8),
    PRIMARY KEY ([Codigo_csrf])
);
CREATE TABLE [TabCodigoTributacaoNacional] (
    [Codigo_tctn] VARCHAR(6),
    [Descr_tctn] VARCHAR(500),
    [AtInat_tctn] TINYINT,
    [DataCad_tctn] DATETIME,
    [UsrCad_tctn] VARCHAR(8),
    PRIMARY KEY ([Codigo_tctn])
);
CREATE TABLE [TabICMSInterestadual] (
    [CodNacao_ticms] VARCHAR(5),
    [UFOrigem_ticms] VARCHAR(5),
    [UFDestino_ticms] VARCHAR(5),
    [AliquotaICMS_ticms] NUMERIC(18,15),
    [DataCad_ticms] DATETIME,
    [UsrCad_ticms] VARCHAR(8),
    PRIMARY KEY ([CodNacao_ticms], [UFDestino_ticms], [UFOrigem_ticms])
);
CREATE TABLE [TabIRRF] (
    [Aliquota_IR] FLOAT,
    [ValorLimite_IR] FLOAT,
    [ValorDeducao_IR] FLOAT,
    [ValorInferior_IR] FLOAT,
    [UsrAlt_IR] VARCHAR(MAX),
    [DataAlt_IR] DATETIME,
    [Ultima_IR] BIT,
    [DataInicioVig_IR] DATETIME,
    [Tipo_IR] TINYINT,
    PRIMARY KEY ([DataInicioVig_IR], [Tipo_IR], [Aliquota_IR])
);
CREATE TABLE [TabIRRFDependente] (
    [DataInicioVig_IRDep] DATETIME,
    [ValorDesc_IRDep] NUMERIC(18,6),
    PRIMARY KEY ([DataInicioVig_IRDep])
);
CREATE TABLE [TabIRRFDesconto] (
    [DataInicioVig_IRDesc] DATETIME,
    [ValorDedDependente_IRDesc] FLOAT,
    [PercDescSimplificado_IRDesc] FLOAT,
    [UsrAlt_IRDesc] VARCHAR(MAX),
    [DataAlt_IRDesc] DATETIME,
    PRIMARY KEY ([DataInicioVig_IRDesc])
);
CREATE TABLE [TabIRRFReducao] (
    [DataInicioVig_IRRed] DATETIME,
    [ValorInferior_IRRed] NUMERIC(18,2),
    [ValorLimite_IRRed] NUMERIC(18,2),
    [ValorReducao_IRRed] NUMERIC(18,2),
    [FatorReducao_IRRed] NUMERIC(18,6),
    [UsrAlt_IRRed] VARCHAR(8),
    [DataAlt_IRRed] DATETIME,
    [Num_IRRed] INT IDENTITY(1,1),
    PRIMARY KEY ([Num_IRRed])
);
CREATE TABLE [TabIndicadorOperacao] (
    [Codigo_tiop] VARCHAR(6),
    [Descr_tiop] VARCHAR(500),
    [AtInat_tiop] TINYINT,
    [DataCad_tiop] DATETIME,
    [UsrCad_tiop] VARCHAR(8),
    PRIMARY KEY ([Codigo_tiop])
);
CREATE TABLE [TabNBS] (
    [Codigo_nbs] VARCHAR(9),
    [Descr_nbs] VARCHAR(500),
    [AtInat_nbs] TINYINT,
    [DataCad_nbs] DATETIME,
    [UsrCad_nbs] VARCHAR(8),
    PRIMARY KEY ([Codigo_nbs])
);
CREATE TABLE [TabNCM] (
    [Codigo_ncm] VARCHAR(8),
    [Descr_ncm] VARCHAR(100),
    [AtInat_ncm] TINYINT,
    [DataCad_ncm] DATETIME,
    [UsrCad_ncm] VARCHAR(8)
);
CREATE TABLE [TabNCMBeneficio] (
    [Num_ncmb] INT IDENTITY(1,1),
    [NCM_ncmb] VARCHAR(8),
    [CodNacao_ncmb] VARCHAR(5),
    [UF_ncmb] VARCHAR(5),
    [DataInicio_ncmb] DATETIME,
    [DataFim_ncmb] DATETIME,
    PRIMARY KEY ([Num_ncmb])
);
CREATE TABLE [TabNaturezaRendimentoReinf] (
    [Codigo_tnrr] VARCHAR(5),
    [Descr_tnrr] VARCHAR(500),
    [AtInat_tnrr] TINYINT,
    [DataCad_tnrr] DATETIME,
    [UsrCad_tnrr] VARCHAR(8),
    PRIMARY KEY ([Codigo_tnrr])
);
CREATE TABLE [TabNaturezaRendimentoReinfCodigoImposto] (
    [CodigoTnrr_tnrci] VARCHAR(5),
    [NumCimp_tnrci] INT,
    [DataCad_tnrci] DATETIME,
    [UsrCad_tnrci] VARCHAR(8),
    PRIMARY KEY ([CodigoTnrr_tnrci], [NumCimp_tnrci])
);
CREATE TABLE [TabObservacaoLancFiscal] (
    [Codigo_tolf] VARCHAR(6),
    [Descr_tolf] VARCHAR(500),
    [AtInat_tolf] TINYINT,
    [DataCad_tolf] DATETIME,
    [UsrCad_tolf] VARCHAR(8),
    PRIMARY KEY ([Codigo_tolf])
);
CREATE TABLE [TabOutrasInformacoesNF] (
    [Num_toinf] INT IDENTITY(1,1),
    [Descr_toinf] VARCHAR(50),
    [Mensagem_toinf] VARCHAR(255),
    [AtInat_toinf] TINYINT,
    [DataCad_toinf] DATETIME,
    [UsrCad_toinf] VARCHAR(8),
    PRIMARY KEY ([Num_toinf])
);
CREATE TABLE [TabRet] (
    [Num_ret] SMALLINT IDENTITY(1,1),
    [Descr_ret] VARCHAR(100),
    PRIMARY KEY ([Num_ret])
);
CREATE TABLE [TabTipoServicoReinf] (
    [Codigo_ttsr] VARCHAR(9),
    [Descr_ttsr] VARCHAR(100),
    [UsrCad_ttsr] VARCHAR(8),
    [DataCad_ttsr] DATETIME,
    [AtInat_ttsr] TINYINT,
    PRIMARY KEY ([Codigo_ttsr])
);
CREATE TABLE [TabelasESocial] (
    [Codigo_tes] VARCHAR(20),
    [TipoTabela_tes] SMALLINT,
    [Descricao_tes] VARCHAR(500),
    [AtInat_tes] BIT,
    [DataAlt_tes] DATETIME,
    [UsrAlt_tes] VARCHAR(8),
    [CodAgenteQuimico_tes] VARCHAR(20),
    [TipoAgenteQuimico_tes] SMALLINT,
    [MaterialBiologico_tes] TINYINT,
    [Observacao_tes] VARCHAR(1000),
    PRIMARY KEY ([Codigo_tes], [TipoTabela_tes])
);
CREATE TABLE [TarefaAcServicoFunc] (
    [Empresa_tac] SMALLINT,
    [Obra_tac] VARCHAR(5),
    [Item_tac] VARCHAR(50),
    [Mes_tac] DATETIME,
    [Serv_tac] VARCHAR(10),
    [Prod_tac] INT,
    [Contrato_tac] INT,
    [NumAcs_tac] INT,
    [NumTarFunc_tac] INT,
    PRIMARY KEY ([Contrato_tac], [Empresa_tac], [Item_tac], [Mes_tac], [NumAcs_tac], [NumTarFunc_tac], [Obra_tac], [Prod_tac], [Serv_tac])
);
CREATE TABLE [TarefaServico] (
    [Empresa_TarSer] SMALLINT,
    [Obra_TarSer] VARCHAR(5),
    [Num_TarSer] INT,
    [Serv_TarSer] VARCHAR(10),
    [Item_TarSer] VARCHAR(50),
    [Produto_TarSer] INT,
    [Contrato_TarSer] INT,
    [Qtde_TarSer] NUMERIC(18,6),
    [ValPreco_TarSer] NUMERIC(18,6),
    [ValTotal_TarSer] NUMERIC(18,2),
    [Usrcad_TarSer] VARCHAR(8),
    [UsrAlt_TarSer] VARCHAR(8),
    [DataAlt_TarSer] DATETIME,
    [Anexos_TarSer] TINYINT,
    [CodPesSind_TarSer] INT,
    PRIMARY KEY ([Empresa_TarSer], [Num_TarSer], [Obra_TarSer])
);
CREATE TABLE [TarifaAuditoriaCategoriaCap] (
    [HistlancExtrato_tac] VARCHAR(30),
    [CodigoCateg_tac] VARCHAR(30),
    [CAP_tac] VARCHAR(30),
    [DataCad_tac] DATETIME,
    [UsCad_tac] VARCHAR(8),
    [NumCatLancExt_tac] SMALLINT,
    [GeraControleFin_tac] TINYINT,
    [TipoControleFinanceiro_tac] TINYINT,
    [CategMovFin_tac] VARCHAR(5),
    [HistLanc_tac] VARCHAR(500),
    [Num_tac] BIGINT IDENTITY(1,1),
    [Banco_tac] SMALLINT,
    [UtilizaMesLancNoMesPL_tac] TINYINT,
    [ConsideraParteDescricao_tac] BIT,
    [RecebAssociativo_tac] BIT,
    PRIMARY KEY ([Num_tac])
);
CREATE TABLE [TerminaisPgto] (
    [Num_ter] INT IDENTITY(1,1),
    [NumEst_ter] SMALLINT,
    [CodTerminal_ter] VARCHAR(10),
    [Descr_ter] VARCHAR(50),
    [AtInat_ter] BIT,
    [DataCad_ter] DATETIME,
    [UsrCad_ter] VARCHAR(8),
    [EmpLocacaoFisica_ter] SMALLINT,
    PRIMARY KEY ([Num_ter])
);
CREATE TABLE [TestemunhaAcidente] (
    [NumCapRH_tAcid] INT,
    [NumCAT_tAcid] INT,
    [Numero_tAcid] INT,
    [Nome_tAcid] VARCHAR(80),
    [NumBrr_tAcid] INT,
    [NumLogr_tAcid] INT,
    [Telefone_tAcid] VARCHAR(12),
    [DataAlt_tAcid] DATETIME,
    [UsrAlt_tAcid] VARCHAR(8),
    [NumEnd_tAcid] VARCHAR(20),
    PRIMARY KEY ([NumCapRH_tAcid], [NumCAT_tAcid], [Numero_tAcid])
);
CREATE TABLE [TipoCapacitacao] (
    [Num_TipCapaci] INT IDENTITY(1,1),
    [Descri_TipCapaci] VARCHAR(255),
    [Anexos_tipcapaci] TINYINT,
    PRIMARY KEY ([Num_TipCapaci])
);
CREATE TABLE [TipoCombustivel] (
    [Codigo_TComb] VARCHAR(5),
    [Descricao_TComb] VARCHAR(40),
    [DataAlt_TComb] DATETIME,
    [UsrAlt_TComb] VARCHAR(8),
    [AtInat_TComb] BIT,
    PRIMARY KEY ([Codigo_TComb])
);
CREATE TABLE [TipoContaTributo] (
    [Tipo_tct] TINYINT,
    [Descr_tct] VARCHAR(MAX),
    [PodeParcelar_tct] BIT,
    [AtInat_tct] TINYINT,
    [DataCad_tct] DATETIME,
    [UsrCad_tct] VARCHAR(MAX),
    [IPTU_tct] BIT,
    PRIMARY KEY ([Tipo_tct])
);
CREATE TABLE [TipoContrato] (
    [Cod_TipCon] VARCHAR(5),
    [Descr_TipCon] VARCHAR(50),
    [AtInat_TipCon] TINYINT,
    [TipoFaturamentoDireto_TipCon] BIT,
    PRIMARY KEY ([Cod_TipCon])
);
CREATE TABLE [TipoEvento] (
    [Codigo_tipEvt] VARCHAR(5),
    [Desc_tipEvt] VARCHAR(200),
    PRIMARY KEY ([Codigo_tipEvt])
);
CREATE TABLE [TipoOcorrencia] (
    [Num_Toc] TINYINT,
    [Descricao_Toc] VARCHAR(50),
    [DataCad_Toc] DATETIME,
    [UsrCad_Toc] VARCHAR(8),
    [Anexos_Toc] TINYINT,
    [Movimentacao_Toc] TINYINT,
    [Fixo_Toc] BIT,
    PRIMARY KEY ([Num_Toc])
);
CREATE TABLE [TipoProcessosDaEmpresa] (
    [Num_TipProc] INT,
    [Descri_TipProc] VARCHAR(50),
    [Depto_TipProc] VARCHAR(50),
    [UsrCad_TipProc] VARCHAR(8),
    [DtCad_TipProc] DATETIME,
    [UsrAlt_TipProc] VARCHAR(8),
    [DtAlt_TipProc] DATETIME,
    [Emp_TipProc] SMALLINT,
    [Anexos_Tipproc] TINYINT,
    PRIMARY KEY ([Emp_TipProc], [Num_TipProc])
);
CREATE TABLE [TipoRescisao] (
    [Codigo_Tres] VARCHAR(2),
    [Descricao_Tres] VARCHAR(50),
    [CodSefip_Tres] VARCHAR(2),
    PRIMARY KEY ([Codigo_Tres])
);
CREATE TABLE [TipoTreinamento] (
    [Num_TipTre] INT IDENTITY(1,1),
    [Descri_TipTre] VARCHAR(255),
    [Anexos_Tiptre] TINYINT,
    [CodTreinaESocial_TipTre] VARCHAR(20),
    [TipoTreinaESocial_TipTre] SMALLINT,
    PRIMARY KEY ([Num_TipTre])
);
CREATE TABLE [TipoUnidade] (
    [Cod_Tun] VARCHAR(20),
    [Descricao_Tun] VARCHAR(100),
    [UsrAlt_TUn] VARCHAR(8),
    [DataAlt_TUn] DATETIME,
    PRIMARY KEY ([Cod_Tun])
);
CREATE TABLE [TipoVacinas] (
    [Num_TVac] SMALLINT,
    [Descricao_TVac] VARCHAR(50),
    [UsrCad_TVac] VARCHAR(8),
    [DataCad_TVac] DATETIME,
    PRIMARY KEY ([Num_TVac])
);
CREATE TABLE [TipoVenc] (
    [Cod_tv] VARCHAR(5),
    [Descr_tv] VARCHAR(50),
    [Freq_tv] TINYINT,
    [Fixo_tv] TINYINT,
    [Dia_tv] TINYINT,
    [Interv_tv] SMALLINT,
    [TipoInt_tv] VARCHAR(1),
    [TipoCont_tv] VARCHAR(1),
    [Inicio_tv] TINYINT,
    [Util_tv] TINYINT,
    [AtInat_tv] TINYINT,
    [Anexos_Tv] TINYINT,
    [AntProrr_tv] TINYINT,
    PRIMARY KEY ([Cod_tv])
);
CREATE TABLE [TipologiaProducao] (
    [Codigo_tipprod] VARCHAR(30),
    [Descricao_tipprod] VARCHAR(200),
    [Anexos_tipprod] TINYINT,
    [AtInat_tipprod] BIT,
    PRIMARY KEY ([Codigo_tipprod])
);
CREATE TABLE [TituloDDA] (
    [Id_tdda] INT IDENTITY(1,1),
    [IdDda_tdda] INT,
    [CpfCnpj_tdda] VARCHAR(20),
    [CodPes_tdda] INT,
    [Status_tdda] SMALLINT,
    [Valor_tdda] NUMERIC(18,2),
    [DtVencimento_tdda] DATETIME,
    [CodigoBarra_tdda] VARCHAR(54),
    [NossoNumero_tdda] VARCHAR(30),
    [Mensagem_tdda] VARCHAR(100),
    [Mensagem2_tdda] VARCHAR(100),
    [CodigoProtesto_tdda] VARCHAR(15),
    [DiasProtesto_tdda] TINYINT,
    [DtLimitePgto_tdda] DATETIME,
    [NomeFornecedor_tdda] VARCHAR(150),
    PRIMARY KEY ([Id_tdda])
);
CREATE TABLE [TransfAlmoxCentral] (
    [NumSai_ItemAlmC] INT,
    [EmpresaSai_ItemAlmC] SMALLINT,
    [Empresa_ItemAlmC] SMALLINT,
    [NumProc_ItemAlmC] INT,
    [ObraProc_ItemAlmC] VARCHAR(5),
    [CodInsProc_ItemAlmC] VARCHAR(10),
    PRIMARY KEY ([CodInsProc_ItemAlmC], [EmpresaSai_ItemAlmC], [Empresa_ItemAlmC], [NumProc_ItemAlmC], [NumSai_ItemAlmC], [ObraProc_ItemAlmC])
);
CREATE TABLE [TranspSi] (
    [Empresa_TransSi] SMALLINT,
    [Numcot_TransSi] INT,
    [CodIns_TransSi] VARCHAR(10),
    [CondPag_TransSi] TINYINT,
    [CodForn_TransSi] INT,
    [CapIns_TransSi] VARCHAR(30),
    [Obra_TransSi] VARCHAR(5),
    [Item_TransSi] VARCHAR(50),
    [Serv_TransSi] VARCHAR(10),
    [Prod_TransSi] INT,
    [Contrato_TransSi] INT,
    [Mes_TransSi] DATETIME,
    [InsPl_TransSi] VARCHAR(10),
    [Valor_TransSi] NUMERIC(18,6),
    [Num_TransSi] BIGINT IDENTITY(1,1),
    [NumContServico_TransSi] INT,
    [ItemItensContrato_TransSi] SMALLINT,
    PRIMARY KEY ([Num_TransSi])
);
CREATE TABLE [Transporte] (
    [Empresa_Trans] SMALLINT,
    [Numcot_trans] INT,
    [CodIns_trans] VARCHAR(10),
    [CapIns_Trans] VARCHAR(30),
    [CondPag_trans] TINYINT,
    [CodForn_trans] INT,
    [CodEmp_trans] INT,
    [Datavenc_trans] DATETIME,
    [Valor_trans] NUMERIC(18,6),
    [Diluido_trans] TINYINT,
    [HistLanc_Trans] VARCHAR(500),
    [CategMovFin_Trans] VARCHAR(5),
    [HistLancPago_Trans] VARCHAR(500),
    PRIMARY KEY ([CapIns_Trans], [CodForn_trans], [CodIns_trans], [CondPag_trans], [Empresa_Trans], [Numcot_trans])
);
CREATE TABLE [TransporteConf] (
    [Empresa_Trans] SMALLINT,
    [Obra_trans] VARCHAR(5),
    [Numcot_trans] INT,
    [NumSimu_trans] SMALLINT,
    [CodIns_trans] VARCHAR(10),
    [CapIns_Trans] VARCHAR(30),
    [CondPag_trans] TINYINT,
    [CodForn_trans] INT,
    [CodEmp_trans] INT,
    [Datavenc_trans] DATETIME,
    [Valor_trans] NUMERIC(18,6),
    PRIMARY KEY ([CapIns_Trans], [CodForn_trans], [CodIns_trans], [CondPag_trans], [Empresa_Trans], [Numcot_trans], [NumSimu_trans], [Obra_trans])
);
CREATE TABLE [Trecho] (
    [Num_Trec] INT,
    [Descricao_Trec] VARCHAR(300),
    [ValUnitario_Trec] NUMERIC(18,6),
    [UsrAlt_Trec] VARCHAR(8),
    [DataAlt_Trec] DATETIME,
    [Anexos_Trec] TINYINT,
    PRIMARY KEY ([Num_Trec])
);
CREATE TABLE [TrechoDePara] (
    [NumTrec_tredp] INT,
    [NumEmpB_tredp] SMALLINT,
    [NumTrecExterno_tredp] VARCHAR(18),
    [NumCid_tredp] INT,
    PRIMARY KEY ([NumEmpB_tredp], [NumTrecExterno_tredp], [NumTrec_tredp])
);
CREATE TABLE [TrechoFuncionario] (
    [NumTrec_TrecFunc] INT,
    [NumCapRH_TrecFunc] INT,
    [Qtde_TrecFunc] NUMERIC(18,6),
    [DataAlt_TrecFunc] DATETIME,
    [UsrAlt_TrecFunc] VARCHAR(8),
    PRIMARY KEY ([NumCapRH_TrecFunc], [NumTrec_TrecFunc])
);
CREATE TABLE [TributacaoViabilidade] (
    [CodTipoTrib_tribviab] TINYINT,
    [NumSet_tribviab] SMALLINT,
    [NumContEmpreeSet_tribviab] VARCHAR(40),
    [CodEmpreeSet_tribviab] VARCHAR(50),
    [EmpSet_tribviab] SMALLINT,
    [AliqBaseCSLL_tribviab] NUMERIC(9,6),
    [AliqBaseIR_tribviab] NUMERIC(9,6),
    [LimiteExcedenteIR_tribviab] NUMERIC(18,6),
    [AliqExcedenteIR_tribviab] NUMERIC(9,6),
    [UsrAlt_tribviab] VARCHAR(8),
    [DataAlt_tribviab] DATETIME,
    PRIMARY KEY ([CodEmpreeSet_tribviab], [CodTipoTrib_tribviab], [EmpSet_tribviab], [NumContEmpreeSet_tribviab], [NumSet_tribviab])
);
CREATE TABLE [TributoIntegracao] (
    [Empresa_tri] SMALLINT,
    [Num_tri] INT,
    [Tipo_tri] TINYINT,
    [LoteRegistros_tri] VARCHAR(50),
    [Obs_tri] VARCHAR(255),
    [CodPgto_tri] VARCHAR(10),
    [CodPgtoVariacao_tri] VARCHAR(3),
    [Status_tri] TINYINT,
    [DataComp_tri] DATETIME,
    [TipoIdent_tri] TINYINT,
    [Ident_tri] VARCHAR(14),
    [ValJuro_tri] NUMERIC(18,6),
    [ValMulta_tri] NUMERIC(18,6),
    [ValCorrecao_tri] NUMERIC(18,6),
    [LacreParcela_tri] VARCHAR(15),
    [Referencia_tri] VARCHAR(50),
    [DataVenc_tri] DATETIME,
    [TipoImposto_tri] TINYINT,
    [CodPes_tri] INT
);
CREATE TABLE [TributoVincProc] (
    [Empresa_tvp] SMALLINT,
    [NumTri_tvp] INT,
    [TipoTri_tvp] TINYINT,
    [ObraProc_tvp] VARCHAR(5),
    [NumProc_tvp] INT,
    [NumParcProc_tvp] SMALLINT,
    [NumCimp_tvp] INT,
    [CodPgto_tvp] VARCHAR(10),
    [TipoImposto_tvp] TINYINT,
    [CodPgtoVariacao_tvp] VARCHAR(3),
    [Periodicidade_tvp] VARCHAR(2),
    [DebitoScpInc_tvp] TINYINT,
    [EnviarMIT_tvp] BIT,
    PRIMARY KEY ([Empresa_tvp], [NumParcProc_tvp], [NumProc_tvp], [NumTri_tvp], [ObraProc_tvp], [TipoTri_tvp])
);
CREATE TABLE [TributoVincProcIntegracao] (
    [Empresa_tvp] SMALLINT,
    [NumTri_tvp] INT,
    [TipoTri_tvp] TINYINT,
    [ObraProc_tvp] VARCHAR(MAX),
    [NumProc_tvp] INT,
    [NumParcProc_tvp] SMALLINT,
    PRIMARY KEY ([Empresa_tvp], [NumTri_tvp], [TipoTri_tvp], [ObraProc_tvp], [NumProc_tvp], [NumParcProc_tvp])
);
CREATE TABLE [UnidInsumoGeral] (
    [CodIns_UnIns] VARCHAR(10),
    [CodUn_UnIns] VARCHAR(5),
    [Padrao_UnIns] TINYINT,
    [UsrCad_UnIns] VARCHAR(8),
    [DataCad_UnIns] DATETIME,
    [AtInat_UnIns] TINYINT,
    PRIMARY KEY ([CodIns_UnIns], [CodUn_UnIns])
);
CREATE TABLE [Unidade] (
    [Cod_Un] VARCHAR(5),
    [Descricao_Un] VARCHAR(100),
    [AtInat_Un] TINYINT,
    [Anexos_Un] TINYINT,
    [TipoUnidade_Un] TINYINT,
    [TipoControle_Un] TINYINT,
    PRIMARY KEY ([Cod_Un])
);
CREATE TABLE [UnidadeDepositario] (
    [Empresa_und] SMALLINT,
    [Prod_und] INT,
    [NumPer_und] INT,
    [CodPesUnp_Und] INT,
    [CodPes_und] INT,
    [PorcDeposito_Und] NUMERIC(18,6),
    [UsrCad_und] VARCHAR(8),
    [DataCad_und] DATETIME,
    [TipoRepasse_und] TINYINT,
    [PagarImpostoRetidoAdmAluguel_und] BIT,
    PRIMARY KEY ([CodPesUnp_Und], [CodPes_und], [Empresa_und], [NumPer_und], [Prod_und])
);
CREATE TABLE [UnidadeEmpreend] (
    [CodTipoUnid_UnE] VARCHAR(MAX),
    [NumBloco_UnE] INT,
    [QtdeUn_UnE] INT,
    [Area_UnE] FLOAT,
    [ValorCusto_UnE] FLOAT,
    [ValorVenda_UnE] FLOAT,
    [Anexos_UnE] TINYINT,
    [NumMven_UnE] INT,
    [UsrCad_UnE] VARCHAR(MAX),
    [DataCad_UnE] DATETIME,
    [UsrAlt_UnE] VARCHAR(MAX),
    [DataAlt_UnE] DATETIME,
    [QtdePerm_UnE] INT,
    [Tipo_UnE] TINYINT,
    [NumCatSetR_UnE] INT,
    [NumCatSetD_UnE] INT,
    [NumMesesAluguel_UnE] TINYINT,
    [RotatividadeEst_UnE] TINYINT,
    PRIMARY KEY ([CodTipoUnid_UnE], [NumBloco_UnE])
);
CREATE TABLE [UnidadeEspelho] (
    [Empresa_une] SMALLINT,
    [Num_une] INT,
    [NumProd_une] INT,
    [Caminho_une] VARCHAR(500),
    [DataCad_une] DATETIME,
    [UsrCad_une] VARCHAR(8),
    [ChaveIcone_une] VARCHAR(3),
    [TamIcone_une] TINYINT,
    [Descr_une] VARCHAR(255),
    [StatusUnid_une] VARCHAR(40),
    [DataImg_une] DATETIME,
    [DataImgPortal_une] DATETIME,
    PRIMARY KEY ([Empresa_une], [NumProd_une], [Num_une])
);
CREATE TABLE [UnidadePerHistEntregaChaves] (
    [Num_unidhec] INT IDENTITY(1,1),
    [Empresa_unidhec] SMALLINT,
    [Prod_unidhec] INT,
    [NumPer_unidhec] INT,
    [DataEntregaChaves_unidhec] DATETIME,
    [Observacao_unidhec] VARCHAR(255),
    [DataCad_unidhec] DATETIME,
    [UsrCad_unidhec] VARCHAR(8),
    PRIMARY KEY ([Num_unidhec])
);
CREATE TABLE [UnidadeProprietario] (
    [Empresa_unp] SMALLINT,
    [Prod_unp] INT,
    [NumPer_unp] INT,
    [CodPes_unp] INT,
    [PorcImovel_unp] NUMERIC(18,6),
    [UsrCad_unp] VARCHAR(8),
    [DataCad_unp] DATETIME,
    [CobrarCPMF_unp] TINYINT,
    [ParticipaSecuritizacao_unp] BIT,
    [ParticipaCalcReceita_unp] BIT,
    [DataVigencia_unp] DATETIME,
    [NumSec_unp] INT,
    [RateiaBoleto_unp] BIT,
    [EmpresaCalcReceita_unp] SMALLINT,
    PRIMARY KEY ([CodPes_unp], [Empresa_unp], [NumPer_unp], [Prod_unp])
);
CREATE TABLE [UnidadeProprietarioHist] (
    [Num_unph] INT IDENTITY(1,1),
    [Empresa_unph] SMALLINT,
    [Prod_unph] INT,
    [NumPer_unph] INT,
    [CodPes_unph] INT,
    [PorcImovel_unph] NUMERIC(18,6),
    [UsrCad_unph] VARCHAR(8),
    [DataCad_unph] DATETIME,
    [CobrarCPMF_unph] TINYINT,
    [DataVigencia_unph] DATETIME,
    [NumHist_unph] INT,
    [ParticipaSecuritizacao_unph] BIT,
    [ParticipaCalcReceita_unph] BIT,
    [EmpresaCalcReceita_unph] SMALLINT,
    PRIMARY KEY ([Num_unph])
);
CREATE TABLE [UsrCampoPermPrdSrv] (
    [Usuario_ucp] VARCHAR(8),
    [Campo_ucp] VARCHAR(100),
    [Tabela_ucp] VARCHAR(100),
    [Empresa_ucp] SMALLINT,
    [Prod_ucp] INT,
    [UsrCad_ucp] VARCHAR(8),
    [DataCad_ucp] DATETIME,
    PRIMARY KEY ([Campo_ucp], [Empresa_ucp], [Prod_ucp], [Tabela_ucp], [Usuario_ucp])
);
CREATE TABLE [UsrGrpAtualizaBD] (
    [UsrGrp_ugabd] VARCHAR(8),
    [Tipo_ugabd] TINYINT,
    PRIMARY KEY ([UsrGrp_ugabd])
);
CREATE TABLE [UsrLot] (
    [User_ul] VARCHAR(8),
    [Depto_ul] VARCHAR(5),
    [Cargo_ul] VARCHAR(5),
    [UsrAlt_Ul] VARCHAR(8),
    [DataAlt_Ul] DATETIME,
    PRIMARY KEY ([Depto_ul], [User_ul])
);
CREATE TABLE [UsrPermCopia] (
    [Usr_upc] VARCHAR(8),
    [UsrCopia_upc] VARCHAR(8),
    [UsrAlt_upc] VARCHAR(8),
    [DataAlt_upc] DATETIME,
    PRIMARY KEY ([UsrCopia_upc], [Usr_upc])
);
CREATE TABLE [UsrPermEmailCorporativo] (
    [EmailRemetente_upec] VARCHAR(150),
    [Usr_upec] VARCHAR(8),
    [DataCad_upec] DATETIME,
    [UsrCad_upec] VARCHAR(8),
    PRIMARY KEY ([EmailRemetente_upec], [Usr_upec])
);
CREATE TABLE [UsrProg] (
    [User_up] VARCHAR(8),
    [Prog_up] VARCHAR(30),
    [Atrib_up] TINYINT,
    [Quem_up] VARCHAR(8),
    [DataCad_Up] DATETIME,
    PRIMARY KEY ([Prog_up], [User_up])
);
CREATE TABLE [UsuarioEmail] (
    [ServidorSmtp_UsrEmail] VARCHAR(150),
    [Usr_UsrEmail] VARCHAR(8),
    [UsuarioSMTP_UsrEmail] VARCHAR(150),
    [SenhaSMTP_UsrEmail] VARCHAR(1024),
    [UsuarioProxy_UsrEmail] VARCHAR(150),
    [SenhaProxy_UsrEmail] VARCHAR(150),
    [TipoEnvio_UsrEmail] VARCHAR(15),
    [Token_UsrEmail] TEXT,
    [Remetente_UsrEmail] VARCHAR(150),
    PRIMARY KEY ([ServidorSmtp_UsrEmail], [Usr_UsrEmail])
);
CREATE TABLE [UsuarioMobile] (
    [Login_usrm] VARCHAR(8),
    [DataCad_usrm] DATETIME,
    PRIMARY KEY ([Login_usrm])
);
CREATE TABLE [UsuarioPendenteUauWeb] (
    [CodPes_upweb] INT,
    [Login_upweb] VARCHAR(30),
    [Senha_upweb] VARCHAR(15),
    [DataSolicCad_upweb] DATETIME,
    PRIMARY KEY ([CodPes_upweb], [Login_upweb])
);
CREATE TABLE [Usuarios] (
    [Login_usr] VARCHAR(8),
    [Nome_usr] VARCHAR(30),
    [Senha_usr] VARCHAR(15),
    [Status_usr] TINYINT,
    [Grupo_usr] VARCHAR(5),
    [CodCompradorNet_usr] VARCHAR(10),
    [CodTelefoneNet_usr] VARCHAR(10),
    [CodLoginExpNet_usr] VARCHAR(15),
    [Anexos_usr] TINYINT,
    [Email_usr] VARCHAR(100),
    [CodPes_usr] INT,
    [RepresentaGrupo_usr] TINYINT,
    [LoginSiteuau_usr] VARCHAR(15),
    [SenhaSiteuau_usr] VARCHAR(30),
    [DataCad_usr] DATETIME,
    [DataAlt_usr] DATETIME,
    [UsrCad_Usr] VARCHAR(8),
    [UsrAlt_Usr] VARCHAR(8),
    [UsarSeguranca_Usr] BIT,
    [RepresentaDepartamento_usr] BIT,
    [DataloginUau_usr] DATETIME,
    [UsuarioAD_usr] VARCHAR(100),
    PRIMARY KEY ([Login_usr])
);
CREATE TABLE [Vacinas] (
    [NumTVac_Vac] SMALLINT,
    [Posto_Vac] VARCHAR(MAX),
    [DataVacina_Vac] DATETIME,
    [PostoReforco_Vac] VARCHAR(MAX),
    [DataReforco_Vac] DATETIME,
    [UsrCad_Vac] VARCHAR(MAX),
    [DataCad_Vac] DATETIME,
    [Anexos_Vac] TINYINT,
    [Num_Vac] INT,
    [CodPes_Vac] INT,
    PRIMARY KEY ([Num_Vac], [CodPes_Vac])
);
CREATE TABLE [ValIdx] (
    [Idx_vi] VARCHAR(5),
    [Data_vi] DATETIME,
    [Valor_vi] NUMERIC(18,6),
    [DataFim_vi] DATETIME,
    [Anexos_vi] TINYINT,
    [DataCad_vi] DATETIME,
    [UsrCad_vi] VARCHAR(8),
    [TipoCadastro_vi] SMALLINT,
    PRIMARY KEY ([Data_vi], [Idx_vi])
);
CREATE TABLE [ValIdxHistorico] (
    [Num_vih] SMALLINT,
    [Idx_vih] VARCHAR(5),
    [Valor_vih] NUMERIC(18,6),
    [DataIni_vih] DATETIME,
    [DataFim_vih] DATETIME,
    [DataCad_vih] DATETIME,
    [UsrCad_vih] VARCHAR(8),
    [TipoCadastro_vih] SMALLINT,
    PRIMARY KEY ([Idx_vih], [Num_vih])
);
CREATE TABLE [ValoresResp] (
    [Num_ValResp] INT,
    [NumForm_ValResp] SMALLINT,
    [NumPerg_ValResp] SMALLINT,
    [Resp_ValResp] VARCHAR(30),
    [ComObs_ValResp] TINYINT,
    [Ordem_ValResp] INT,
    [ObsObrigatorio_ValResp] TINYINT,
    [Peso_ValResp] NUMERIC(18,6),
    [Anexos_ValResp] TINYINT,
    PRIMARY KEY ([NumForm_ValResp], [NumPerg_ValResp], [Num_ValResp])
);
CREATE TABLE [VelocidadeVenda] (
    [CodTipoUnid_VV] VARCHAR(20),
    [NumBloco_VV] INT,
    [Mes_VV] DATETIME,
    [Qtde_VV] NUMERIC(18,6),
    [UsrCad_VV] VARCHAR(50),
    [DataCad_VV] DATETIME,
    [UsrAlt_VV] VARCHAR(50),
    [DataAlt_VV] DATETIME,
    [Valor_VV] NUMERIC(18,6),
    [Percentual_VV] NUMERIC(18,6),
    [QtdePerFisica_VV] NUMERIC(18,6),
    [ValorPerFisica_VV] NUMERIC(18,6),
    [PercPemFisica_VV] NUMERIC(18,6),
    PRIMARY KEY ([CodTipoUnid_VV], [Mes_VV], [NumBloco_VV])
);
CREATE TABLE [Vencimentos] (
    [Empresa_Vcto] SMALLINT,
    [Obra_Vcto] VARCHAR(5),
    [Processo_Vcto] INT,
    [Parcela_Vcto] SMALLINT,
    [NumVencimento_Vcto] SMALLINT,
    [Data_Vcto] DATETIME,
    [Quem_Vcto] VARCHAR(8),
    PRIMARY KEY ([Empresa_Vcto], [NumVencimento_Vcto], [Obra_Vcto], [Parcela_Vcto], [Processo_Vcto])
);
CREATE TABLE [VendRecLogParc] (
    [Empresa_vrl] SMALLINT,
    [NumVen_Vrl] INT,
    [Obra_Vrl] VARCHAR(5),
    [NumParam_Vrl] SMALLINT,
    [Tipo_Vrl] VARCHAR(3),
    [NumParc_Vrl] INT,
    [Como_Vrl] VARCHAR(5),
    [IdxReaj_Vrl] VARCHAR(5),
    [Amort_Vrl] TINYINT,
    [BeginEnd_Vrl] TINYINT,
    [DtParc_Vrl] DATETIME,
    [DtJuros_Vrl] DATETIME,
    [DtReaj_Vrl] DATETIME,
    [DtJurosComJuros_Vrl] TINYINT,
    [DataSegJuros_vrl] DATETIME,
    [CarenciaAtraso_vrl] SMALLINT,
    [CarenciaAtrasoCorrecao_vrl] SMALLINT,
    [CobrarJurosProRata_vrl] SMALLINT,
    [CobrarJurosProRataPrimeiroMes_vrl] BIT,
    [Valor_Vrl] NUMERIC(18,6),
    [Juros_Vrl] NUMERIC(18,15),
    [PorcSegJuros_vrl] NUMERIC(18,15),
    PRIMARY KEY ([Empresa_vrl], [NumParam_Vrl], [NumVen_Vrl], [Obra_Vrl])
);
CREATE TABLE [VendaCarteira] (
    [Id_vc] INT IDENTITY(1,1),
    [Anexos_vc] TINYINT,
    [StatusContrato_vc] TINYINT,
    [NumeroContrato_vc] VARCHAR(25),
    [Descricao_vc] VARCHAR(150),
    [Empresa_vc] SMALLINT,
    [DataContrato_vc] DATETIME,
    [CompradorCarteira_vc] INT,
    [RiscoContrato_vc] BIT,
    [NumMven_vc] INT,
    [DataVenda_vc] DATETIME,
    [ObraVenda_vc] VARCHAR(5),
    [UsrCad_vc] VARCHAR(8),
    [DataCad_vc] DATETIME,
    [UsrAprov_vc] VARCHAR(8),
    [DataAprov_vc] DATETIME,
    [UsrDesaprov_vc] VARCHAR(8),
    [DataDesaprov_vc] DATETIME,
    [IdHistorico_vc] INT,
    [DtInicioVencimento_vc] DATETIME,
    [DtFinalVencimento_vc] DATETIME,
    [SomarDespesaVenda_vc] BIT,
    [ConsiderarReceitaFinanceira_vc] BIT,
    [GerarVendaAntecipacao_vc] BIT,
    [Valor_vc] NUMERIC(18,6),
    [Produto_vc] INT,
    [PermitirReneg_vc] BIT,
    [IdCrgc_vc] INT,
    PRIMARY KEY ([Id_vc])
);
CREATE TABLE [VendaCarteiraEvento] (
    [Id_vce] INT IDENTITY(1,1),
    [TipoRegistro_vce] VARCHAR(1),
    [DataGeracao_vce] DATETIME,
    [UsuarioGeracao_vce] VARCHAR(8),
    [DataRetorno_vce] DATETIME,
    [UsuarioProcessamentoRetorno_vce] VARCHAR(8),
    [ArquivoRemessa_vce] TEXT,
    [ArquivoRetorno_vce] TEXT,
    [StatusProcessamento_vce] VARCHAR(20),
    [Idvc_vce] INT,
    PRIMARY KEY ([Id_vce])
);
CREATE TABLE [VendaCarteiraFIDC] (
    [Id_vcf] BIGINT IDENTITY(1,1),
    [Idvc_vcf] INT,
    [CodOriginador_vcf] VARCHAR(20),
    [DescOriginador_vcf] VARCHAR(30),
    [InstCustodiante_vcf] VARCHAR(3),
    [NomeCustodiante_vcf] VARCHAR(150),
    [TaxaSpread_vcf] NUMERIC(4,2),
    [CaracteristicasEsp_vcf] SMALLINT,
    [ModalidadeOp_vcf] SMALLINT,
    [ModalidadeOpSub_vcf] SMALLINT,
    [NaturezaOp_vcf] SMALLINT,
    [OrigemRecurso_vcf] SMALLINT,
    [OrigemRecursoSub_vcf] SMALLINT,
    [ClasseRisco_vcf] VARCHAR(2),
    [TipoJuros_vcf] TINYINT,
    [PercentualJuros_vcf] NUMERIC(10,7),
    PRIMARY KEY ([Id_vcf])
);
CREATE TABLE [VendaCarteiraObra] (
    [Id_vco] INT IDENTITY(1,1),
    [Idvc_vco] INT,
    [Empresa_vco] SMALLINT,
    [Obra_vco] VARCHAR(5),
    [PadraoCobranca_vco] INT,
    [UsrCad_vco] VARCHAR(8),
    [DataCad_vco] DATETIME,
    PRIMARY KEY ([Id_vco])
);
CREATE TABLE [VendaCarteiraParcela] (
    [Id_vcp] INT IDENTITY(1,1),
    [Idvc_vcp] INT,
    [Parcela_vcp] VARCHAR(3),
    [UsrCad_vcp] VARCHAR(8),
    [DataCad_vcp] DATETIME,
    PRIMARY KEY ([Id_vcp])
);
CREATE TABLE [VendaCarteiraProcPag] (
    [Id_vcproc] INT IDENTITY(1,1),
    [Idvc_vcproc] INT,
    [Empresa_vcproc] SMALLINT,
    [Obra_vcproc] VARCHAR(5),
    [NumProc_vcproc] INT,
    [InsumoPlanejado_vcproc] VARCHAR(10),
    [ItemProcesso_vcproc] VARCHAR(10),
    [Produto_vcproc] INT,
    [Contrato_vcproc] INT,
    [Item_vcproc] VARCHAR(20),
    [Comp_vcproc] VARCHAR(20),
    [Descricao_vcproc] VARCHAR(150),
    [UsrCad_vcproc] VARCHAR(8),
    [DataCad_vcproc] DATETIME,
    [CodForn_vcproc] INT,
    [Valor_vcproc] NUMERIC(18,2),
    [DataProcPag_vcproc] DATETIME,
    PRIMARY KEY ([Id_vcproc])
);
CREATE TABLE [VendaCarteiraVenda] (
    [Id_vcv] INT IDENTITY(1,1),
    [Idvc_vcv] INT,
    [Empresa_vcv] SMALLINT,
    [Obra_vcv] VARCHAR(5),
    [NumVend_vcv] INT,
    PRIMARY KEY ([Id_vcv])
);
CREATE TABLE [VendaClienteHist] (
    [Empresa_vch] SMALLINT,
    [Obra_vch] VARCHAR(5),
    [NumVend_vch] INT,
    [NumVhist_vch] INT,
    [CodPes_vch] INT,
    [Tipo_vch] TINYINT,
    [PorcTitular_vch] NUMERIC(18,6),
    [EmiteBoleto_vch] BIT,
    PRIMARY KEY ([CodPes_vch], [Empresa_vch], [NumVend_vch], [NumVhist_vch], [Obra_vch])
);
CREATE TABLE [VendaClientes] (
    [Empresa_cven] SMALLINT,
    [Num_CVen] INT,
    [Obra_CVen] VARCHAR(5),
    [Cliente_CVen] INT,
    [Tipo_Cven] TINYINT,
    [PorcTitular_Cven] NUMERIC(18,6),
    [EmiteBoleto_CVen] BIT,
    PRIMARY KEY ([Cliente_CVen], [Empresa_cven], [Num_CVen], [Obra_CVen])
);
CREATE TABLE [VendaDescontoImposto] (
    [Empresa_vdi] SMALLINT,
    [Obra_vdi] VARCHAR(5),
    [NumVend_vdi] INT,
    [TipoParc_vdi] VARCHAR(3),
    [NumParc_vdi] INT,
    [NumParcGer_vdi] INT,
    [CodDescCon_vdi] VARCHAR(5),
    [CAP_vdi] VARCHAR(30),
    [ValBase_vdi] NUMERIC(18,6),
    [PorcImposto_vdi] NUMERIC(18,6),
    [ValImposto_vdi] NUMERIC(18,6),
    [HistLanc_vdi] VARCHAR(500),
    [Num_vdi] BIGINT IDENTITY(1,1),
    [TipoImposto_vdi] TINYINT,
    PRIMARY KEY ([Num_vdi])
);
CREATE TABLE [VendaDescontoImpostoHist] (
    [Empresa_vdih] SMALLINT,
    [Obra_vdih] VARCHAR(5),
    [NumVend_vdih] INT,
    [NumParc_vdih] INT,
    [TipoParc_vdih] VARCHAR(3),
    [NumParcGer_vdih] INT,
    [NumVhist_vdih] INT,
    [CodDescCon_vdih] VARCHAR(5),
    [ValBase_vdih] NUMERIC(18,6),
    [PorcImposto_vdih] NUMERIC(18,6),
    [ValImposto_vdih] NUMERIC(18,6),
    [CAP_vdih] VARCHAR(30),
    [HistLanc_vdih] VARCHAR(500),
    [Num_vdih] BIGINT IDENTITY(1,1),
    [TipoImposto_vdih] TINYINT,
    PRIMARY KEY ([Num_vdih])
);
CREATE TABLE [VendaDistratoCustaSeg] (
    [Empresa_vdcs] SMALLINT,
    [Obra_vdcs] VARCHAR(5),
    [NumVend_vdcs] INT,
    [NumVhist_vdcs] INT,
    [Tipo_vdcs] VARCHAR(3),
    [NumParc_vdcs] INT,
    [NumParcGer_vdcs] INT,
    [ValCorrig_vdcs] NUMERIC(18,6),
    [StatusDev_vdcs] TINYINT,
    [NumVdd_vdcs] INT,
    PRIMARY KEY ([Empresa_vdcs], [NumParcGer_vdcs], [NumParc_vdcs], [NumVdd_vdcs], [NumVend_vdcs], [NumVhist_vdcs], [Obra_vdcs], [Tipo_vdcs])
);
CREATE TABLE [VendaDistratoDesconto] (
    [Empresa_vdc] SMALLINT,
    [Obra_vdc] VARCHAR(5),
    [NumVend_vdc] INT,
    [NumVhist_vdc] INT,
    [Num_vdc] INT,
    [PorcDesc_vdc] NUMERIC(18,6),
    [TipoDesc_vdc] TINYINT,
    [ValBase_vdc] NUMERIC(18,6),
    [Descr_vdc] VARCHAR(150),
    [Tipo_vdc] BIT,
    [NumVdd_vdc] INT,
    PRIMARY KEY ([Empresa_vdc], [NumVdd_vdc], [NumVend_vdc], [NumVhist_vdc], [Num_vdc], [Obra_vdc])
);
CREATE TABLE [VendaDistratoItens] (
    [Empresa_vdi] SMALLINT,
    [Obra_vdi] VARCHAR(5),
    [NumVend_vdi] INT,
    [NumVhist_vdi] INT,
    [NumProd_vdi] INT,
    [CodPerson_vdi] INT,
    [ValMinimo_vdi] NUMERIC(18,6),
    [ValCorrigido_vdi] NUMERIC(18,6),
    [NumVdd_vdi] INT,
    PRIMARY KEY ([CodPerson_vdi], [Empresa_vdi], [NumProd_vdi], [NumVdd_vdi], [NumVend_vdi], [NumVhist_vdi], [Obra_vdi])
);
CREATE TABLE [VendaDistratoParc] (
    [Empresa_vdp] SMALLINT,
    [Obra_vdp] VARCHAR(5),
    [NumVend_vdp] INT,
    [NumVhist_vdp] INT,
    [NumTipoVal_vdp] TINYINT,
    [ValRec_vdp] NUMERIC(18,6),
    [ValRecCorrig_vdp] NUMERIC(18,6),
    [StatusDev_vdp] TINYINT,
    [NumVdd_vdp] INT,
    PRIMARY KEY ([Empresa_vdp], [NumTipoVal_vdp], [NumVdd_vdp], [NumVend_vdp], [NumVhist_vdp], [Obra_vdp])
);
CREATE TABLE [VendaDistratoParcPgto] (
    [Empresa_vdpp] SMALLINT,
    [Obra_vdpp] VARCHAR(5),
    [NumVend_vdpp] INT,
    [NumVhist_vdpp] INT,
    [Num_vdpp] SMALLINT,
    [DataVenc_vdpp] DATETIME,
    [ValParc_vdpp] NUMERIC(18,2),
    [NumVdd_vdpp] INT,
    PRIMARY KEY ([Empresa_vdpp], [NumVdd_vdpp], [NumVend_vdpp], [NumVhist_vdpp], [Num_vdpp], [Obra_vdpp])
);
CREATE TABLE [VendaImposto] (
    [Empresa_vimp] SMALLINT,
    [Obra_vimp] VARCHAR(5),
    [NumVend_vimp] INT,
    [CodDescCon_vimp] VARCHAR(5),
    [CAP_vimp] VARCHAR(30),
    [ValBase_vimp] NUMERIC(18,6),
    [PorcImposto_vimp] NUMERIC(18,6),
    [ValImposto_vimp] NUMERIC(18,6),
    [HistLanc_vimp] VARCHAR(500),
    PRIMARY KEY ([CodDescCon_vimp], [Empresa_vimp], [NumVend_vimp], [Obra_vimp])
);
CREATE TABLE [VendaImpostoHist] (
    [Empresa_vimph] SMALLINT,
    [Obra_vimph] VARCHAR(5),
    [NumVend_vimph] INT,
    [NumVhist_vimph] INT,
    [CodDescCon_vimph] VARCHAR(5),
    [CAP_vimph] VARCHAR(30),
    [ValBase_vimph] NUMERIC(18,6),
    [PorcImposto_vimph] NUMERIC(18,6),
    [ValImposto_vimph] NUMERIC(18,6),
    [HistLanc_vimph] VARCHAR(500),
    PRIMARY KEY ([CodDescCon_vimph], [Empresa_vimph], [NumVend_vimph], [NumVhist_vimph], [Obra_vimph])
);
CREATE TABLE [VendaPlanejParametro] (
    [Num_vpp] INT,
    [Empresa_vpp] SMALLINT,
    [Obra_vpp] VARCHAR(5),
    [Mes_vpp] DATETIME,
    [Prod_vpp] INT,
    [Contrato_vpp] INT,
    [Nven_vpp] INT,
    [Plano_vpp] VARCHAR(6),
    [DataVen_vpp] DATETIME,
    [NumParcela_vpp] SMALLINT,
    [TipoPar_vpp] VARCHAR(3),
    [DataInicio_vpp] DATETIME,
    [DataJuros_vpp] DATETIME,
    [DataReaj_vpp] DATETIME,
    [FixarData_vpp] TINYINT,
    [PorcTipoParc_vpp] NUMERIC(18,6),
    [CodFreq_vpp] VARCHAR(5),
    [PossuiReaj_vpp] TINYINT,
    [PorcJuros_vpp] NUMERIC(18,6),
    [AmortTipo_vpp] TINYINT,
    [CodIdx_vpp] VARCHAR(5),
    [DtJurosComJuros_vpp] TINYINT,
    [DataSegJuros_vpp] DATETIME,
    [PorcSegJuros_vpp] NUMERIC(18,15),
    PRIMARY KEY ([Contrato_vpp], [DataVen_vpp], [Empresa_vpp], [Mes_vpp], [Num_vpp], [Nven_vpp], [Obra_vpp], [Plano_vpp], [Prod_vpp])
);
CREATE TABLE [VendaPropostaVenda] (
    [Num_vpv] BIGINT IDENTITY(1,1),
    [Empresa_vpv] SMALLINT,
    [Obra_vpv] VARCHAR(5),
    [NumVenda_vpv] INT,
    [NumProposta_vpv] INT,
    [DataCad_vpv] DATETIME,
    [UsrCad_vpv] VARCHAR(8),
    PRIMARY KEY ([Num_vpv])
);
CREATE TABLE [VendaRecClientes] (
    [Empresa_vrc] SMALLINT,
    [Num_Vrc] INT,
    [Obra_Vrc] VARCHAR(5),
    [Cliente_Vrc] INT,
    [Tipo_Vrc] TINYINT,
    [PorcTitular_Vrc] NUMERIC(18,6),
    [EmiteBoleto_Vrc] BIT,
    PRIMARY KEY ([Cliente_Vrc], [Empresa_vrc], [Num_Vrc], [Obra_Vrc])
);
CREATE TABLE [VendasBloqManut] (
    [Empresa_vbloq] SMALLINT,
    [Obra_vbloq] VARCHAR(5),
    [Num_Vbloq] INT,
    [UsrCad_vbloq] VARCHAR(8),
    [DataCad_vbloq] DATETIME,
    PRIMARY KEY ([Empresa_vbloq], [Num_Vbloq], [Obra_vbloq])
);
CREATE TABLE [VendasFiancas] (
    [ID_vf] BIGINT IDENTITY(1,1),
    [Empresa_vf] SMALLINT,
    [Obra_vf] VARCHAR(5),
    [NumVen_vf] INT,
    [TipoFianca_vf] TINYINT,
    [Txt1Fianca_vf] VARCHAR(150),
    [Txt2Fianca_vf] VARCHAR(150),
    [Txt3Fianca_vf] VARCHAR(150),
    [DataFianca_vf] DATETIME,
    [ValFianca_vf] NUMERIC(18,6),
    PRIMARY KEY ([ID_vf])
);
CREATE TABLE [VendasFinanciamentoImobiliario] (
    [Empresa_vfi] SMALLINT,
    [Obra_vfi] VARCHAR(5),
    [NumVen_vfi] INT,
    [DataAssinatura_vfi] DATETIME,
    [ValorFinanciado_vfi] NUMERIC(18,2),
    [ValorPreFinanciamento_vfi] NUMERIC(18,2),
    PRIMARY KEY ([Empresa_vfi], [NumVen_vfi], [Obra_vfi])
);
CREATE TABLE [VendasLogParc] (
    [Empresa_vlp] SMALLINT,
    [NumVen_Vlp] INT,
    [Obra_Vlp] VARCHAR(5),
    [NumParam_Vlp] SMALLINT,
    [Tipo_Vlp] VARCHAR(3),
    [NumParc_Vlp] INT,
    [Valor_Vlp] NUMERIC(18,6),
    [Juros_Vlp] NUMERIC(18,15),
    [Como_Vlp] VARCHAR(5),
    [IdxReaj_Vlp] VARCHAR(5),
    [Amort_Vlp] TINYINT,
    [BeginEnd_Vlp] TINYINT,
    [DtParc_Vlp] DATETIME,
    [DtJuros_Vlp] DATETIME,
    [DtReaj_Vlp] DATETIME,
    [DtJurosComJuros_vlp] TINYINT,
    [DataSegJuros_vlp] DATETIME,
    [PorcSegJuros_vlp] NUMERIC(18,15),
    [CarenciaAtraso_vlp] SMALLINT,
    [CarenciaAtrasoCorrecao_vlp] SMALLINT,
    [CobrarJurosProRata_vlp] SMALLINT,
    [CobrarJurosProRataPrimeiroMes_Vlp] BIT,
    PRIMARY KEY ([Empresa_vlp], [NumParam_Vlp], [NumVen_Vlp], [Obra_Vlp])
);
CREATE TABLE [VendasLogParcHist] (
    [Empresa_vlp] SMALLINT,
    [Obra_Vlp] VARCHAR(5),
    [NumVen_Vlp] INT,
    [NumVhist_vlp] INT,
    [NumParam_Vlp] INT,
    [Tipo_Vlp] VARCHAR(3),
    [NumParc_Vlp] INT,
    [Valor_Vlp] NUMERIC(18,6),
    [Juros_Vlp] NUMERIC(18,15),
    [Como_Vlp] VARCHAR(5),
    [IdxReaj_Vlp] VARCHAR(5),
    [Amort_Vlp] TINYINT,
    [BeginEnd_Vlp] TINYINT,
    [DtParc_Vlp] DATETIME,
    [DtJuros_Vlp] DATETIME,
    [DtReaj_Vlp] DATETIME,
    [DtJurosComJuros_Vlp] TINYINT,
    [DataSegJuros_vlp] DATETIME,
    [PorcSegJuros_vlp] NUMERIC(18,15),
    [CarenciaAtraso_vlp] SMALLINT,
    [CarenciaAtrasoCorrecao_vlp] SMALLINT,
    [CobrarJurosProRata_vlp] SMALLINT,
    [CobrarJurosProRataPrimeiroMes_vlp] BIT,
    PRIMARY KEY ([Empresa_vlp], [NumParam_Vlp], [NumVen_Vlp], [NumVhist_vlp], [Obra_Vlp])
);
CREATE TABLE [VendasSeguro] (
    [Empresa_vseg] SMALLINT,
    [Obra_vseg] VARCHAR(5),
    [NumVend_vseg] INT,
    [Tipo_vseg] TINYINT,
    [PorTaxa_vseg] BIT,
    [Valor_vseg] NUMERIC(27,15),
    [UsrCad_vseg] VARCHAR(8),
    [DataCad_vseg] DATETIME,
    [Cap_vseg] VARCHAR(30),
    PRIMARY KEY ([Empresa_vseg], [NumVend_vseg], [Obra_vseg], [Tipo_vseg])
);
CREATE TABLE [VendasSeguroHist] (
    [Empresa_vsegh] SMALLINT,
    [Obra_vsegh] VARCHAR(5),
    [NumVend_vsegh] INT,
    [NumVhist_vsegh] INT,
    [Tipo_vsegh] TINYINT,
    [PorTaxa_vsegh] BIT,
    [Valor_vsegh] NUMERIC(27,15),
    [UsrCad_vsegh] VARCHAR(8),
    [DataCad_vsegh] DATETIME,
    [Cap_vsegh] VARCHAR(30),
    PRIMARY KEY ([Empresa_vsegh], [NumVend_vsegh], [NumVhist_vsegh], [Obra_vsegh], [Tipo_vsegh])
);
CREATE TABLE [VendasVinculo] (
    [EmpresaLink_vvc] SMALLINT,
    [ObraLink_vvc] VARCHAR(5),
    [NumVendLink_vvc] INT,
    [Empresa_vvc] SMALLINT,
    [Obra_vvc] VARCHAR(5),
    [NumVend_vvc] INT,
    [UsrCad_vvc] VARCHAR(8),
    [DataCad_vvc] DATETIME,
    PRIMARY KEY ([EmpresaLink_vvc], [NumVendLink_vvc], [ObraLink_vvc])
);
CREATE TABLE [VincAdiantMedicao] (
    [Empresa_AdMed] SMALLINT,
    [Contrato_AdMed] INT,
    [NumAdiant_AdMed] INT,
    [CodMed_AdMed] INT,
    [Valor_AdMed] NUMERIC(18,6),
    [CodMedOrigem_AdMed] INT,
    PRIMARY KEY ([CodMed_AdMed], [Contrato_AdMed], [Empresa_AdMed], [NumAdiant_AdMed])
);
CREATE TABLE [VincControleNormas] (
    [Num_vnt] BIGINT IDENTITY(1,1),
    [NumContNorma_vnt] INT,
    [CodComposicoes_vnt] VARCHAR(10),
    [CodInsumo_vnt] VARCHAR(10),
    [Origem_vnt] INT,
    PRIMARY KEY ([Num_vnt])
);
CREATE TABLE [VincDesViab] (
    [CodCatViab_vdv] VARCHAR(30),
    [Num_vdv] INT IDENTITY(1,1),
    [CategVinc_vdv] VARCHAR(30),
    PRIMARY KEY ([CodCatViab_vdv], [Num_vdv])
);
CREATE TABLE [VincProcVend] (
    [Empresa_Vpv] SMALLINT,
    [Venda_Vpv] INT,
    [ObraVen_Vpv] VARCHAR(5),
    [Proc_Vpv] INT,
    [ObraProc_Vpv] VARCHAR(5),
    [EmpresaProc_Vpv] SMALLINT,
    PRIMARY KEY ([Empresa_Vpv], [ObraProc_Vpv], [ObraVen_Vpv], [Proc_Vpv], [Venda_Vpv])
);
CREATE TABLE [VincProcVendaDistratoAvulso] (
    [Num_vpvd] INT IDENTITY(1,1),
    [EmpresaVen_vpvd] SMALLINT,
    [ObraVen_vpvd] VARCHAR(5),
    [NumVen_Vpv] INT,
    [EmpresaProc_vpvd] SMALLINT,
    [ObraProc_vpvd] VARCHAR(5),
    [Proc_Vpv] INT,
    PRIMARY KEY ([Num_vpvd])
);
CREATE TABLE [VinculoAdiantamentoComissao] (
    [NumAdc_vac] INT,
    [EmpresaCrtc_vac] SMALLINT,
    [CodPesCrtc_vac] INT,
    [ObraCrtc_vac] VARCHAR(5),
    [NumVendCrtc_vac] INT,
    [NumComissaoCtrc_vac] TINYINT,
    [ValorVinculado_vac] NUMERIC(18,6),
    [DataCad_vac] DATETIME,
    [UsrCad_vac] VARCHAR(8),
    PRIMARY KEY ([CodPesCrtc_vac], [EmpresaCrtc_vac], [NumAdc_vac], [NumComissaoCtrc_vac], [NumVendCrtc_vac], [ObraCrtc_vac])
);
CREATE TABLE [VinculoCategoriaWorkFlow] (
    [Num_vcwf] INT,
    [Tipo_vcwf] TINYINT,
    PRIMARY KEY ([Num_vcwf])
);
CREATE TABLE [VinculoNotaVenda] (
    [EmpresaNf_Vnv] SMALLINT,
    [NumVen_Vnv] INT,
    [ObraVen_Vnv] VARCHAR(5),
    [User_Vnv] VARCHAR(8),
    [Data_Vnv] DATETIME,
    [NumNf_Vnv] INT,
    PRIMARY KEY ([EmpresaNf_Vnv], [NumNf_Vnv], [NumVen_Vnv], [ObraVen_Vnv])
);
CREATE TABLE [VinculoNotaVendaParcela] (
    [Num_vnvp] INT IDENTITY(1,1),
    [Empresa_vnvp] SMALLINT,
    [NumNF_vnvp] INT,
    [ObraVend_vnvp] VARCHAR(5),
    [NumVend_vnvp] INT,
    [NumParc_vnvp] INT,
    [NumParcGer_vnvp] INT,
    [TipoParc_vnvp] VARCHAR(3),
    [UsrCad_vnvp] VARCHAR(8),
    [DataCad_vnvp] DATETIME,
    PRIMARY KEY ([Num_vnvp])
);
CREATE TABLE [VinculoNotaVendaParcelaHist] (
    [Num_vnvp] INT IDENTITY(1,1),
    [NumVhist_vnvp] INT,
    [NumParc_vnvp] INT,
    [TipoParc_vnvp] VARCHAR(3),
    [NumParcGer_vnvp] INT,
    [Empresa_vnvp] SMALLINT,
    [ObraVend_vnvp] VARCHAR(5),
    [NumVend_vnvp] INT,
    [NumNF_vnvp] INT,
    [UsrCad_vnvp] VARCHAR(8),
    [DataCad_vnvp] DATETIME,
    PRIMARY KEY ([Num_vnvp])
);
CREATE TABLE [VinculoRecebePgtoDivAcompContratoVenda] (
    [EmpresaRpd_rpdacv] SMALLINT,
    [NumRecebRpd_rpdacv] INT,
    [TipoRpgRpd_rpdacv] VARCHAR(1),
    [NumContRpd_rpdacv] SMALLINT,
    [NumParcRpd_rpdacv] INT,
    [NumVendRpd_rpdacv] INT,
    [ObraRpd_rpdacv] VARCHAR(5),
    [ParcTypeRpd_rpdacv] VARCHAR(4),
    [TipoRpd_rpdacv] VARCHAR(3),
    [NumParcGerRpd_rpdacv] INT,
    [EmpresaAcv_rpdacv] SMALLINT,
    [ObraAcv_rpdacv] VARCHAR(5),
    [NumContratoAcv_rpdacv] INT,
    [NumAcompAcv_rpdacv] INT,
    [PorcTaxaAdm_rpdacv] NUMERIC(18,15),
    [ValorTaxaAdm_rpdacv] NUMERIC(18,6),
    PRIMARY KEY ([EmpresaRpd_rpdacv], [NumContRpd_rpdacv], [NumParcGerRpd_rpdacv], [NumParcRpd_rpdacv], [NumRecebRpd_rpdacv], [NumVendRpd_rpdacv], [ObraRpd_rpdacv], [ParcTypeRpd_rpdacv], [TipoRpd_rpdacv], [TipoRpgRpd_rpdacv])
);
CREATE TABLE [VinculoTabelaWorkFlow] (
    [Num_vtwf] INT,
    [Tipo_vtwf] TINYINT,
    PRIMARY KEY ([Num_vtwf])
);
CREATE TABLE [VinculoTrab] (
    [Codigo_VincT] VARCHAR(2),
    [Descricao_VincT] VARCHAR(30),
    PRIMARY KEY ([Codigo_VincT])
);
CREATE TABLE [Volta] (
    [Empresa_vo] SMALLINT,
    [Obra_vo] VARCHAR(5),
    [Mes_vo] DATETIME,
    [Quem_vo] VARCHAR(8),
    [Data_vo] DATETIME,
    [Status_vo] BIT,
    [TransfQtde_vo] BIT,
    [TransfSolicPlanej_vo] BIT,
    PRIMARY KEY ([Empresa_vo], [Mes_vo], [Obra_vo])
);
CREATE TABLE [VoltaAutomatico] (
    [Num_va] INT IDENTITY(1,1),
    [Empresa_va] SMALLINT,
    [Obra_va] VARCHAR(5),
    [CodGrupoObr_va] VARCHAR(30),
    [AcaoPgtoSemQ_v] TINYINT,
    [AcaoServicoNaoAcompanhado_va] TINYINT,
    [AcaoDescartarPredecessorasServ_va] TINYINT,
    [AcaoPedidosEmCotacao_va] TINYINT,
    [AcaoEstoqueNaoAplicado_va] TINYINT,
    [AcaoPgtoAcompEntrega_va] TINYINT,
    [AcaoSolicitacaoReplan_va] TINYINT,
    [AcaoSaldoSI_va] TINYINT,
    [AcaoLiberarPlan_va] TINYINT,
    [TipoFechamento_va] TINYINT,
    [MesReferencia_va] DATETIME,
    [PeriodoTransfSaldoSI_va] TINYINT,
    PRIMARY KEY ([Num_va])
);
CREATE TABLE [VoltaProUAU] (
    [Empresa_vop] SMALLINT,
    [Obra_vop] VARCHAR(5),
    [Mes_vop] DATETIME,
    [TransfQtdeServ_vop] TINYINT,
    [TransfSiVerba_vop] TINYINT,
    [TransfSiQtde_vop] TINYINT,
    [TransfPedido_vop] BIT,
    [TransfEstoque_vop] BIT,
    [CopiarQtdePlanAc_vop] BIT,
    [FecharMes_vop] BIT,
    [LiberaPgtoObra_vop] BIT,
    PRIMARY KEY ([Empresa_vop], [Mes_vop], [Obra_vop])
);
CREATE TABLE [VwContab_AdiantamentoLiquido] (
    [Liquido] INT,
    [EmpresaLot] SMALLINT,
    [EmpresaContab] SMALLINT,
    [EmpresaPagamento] SMALLINT,
    [EmpresaProc] SMALLINT,
    [ObraLot] VARCHAR(5),
    [ObraContab] VARCHAR(5),
    [ObraPagamento] VARCHAR(5),
    [ObraProc] VARCHAR(5),
    [DataFolha] DATETIME,
    [TipoFolha] VARCHAR(22),
    [Valor] NUMERIC(18,6),
    [Valor_Pag] NUMERIC(18,6),
    [CAP] VARCHAR(30),
    [Tipo_PD] CHAR(30),
    [Retencao_PD] BIT,
    [CodProvDesc] SMALLINT,
    [NumProc] INT,
    [Cod_pes] INT,
    [Nome_pes] VARCHAR(150),
    [Reintegrado] INT,
    [Tipo] VARCHAR(12),
    [Ord] INT,
    [DescCap] VARCHAR(50),
    [DataPgto] DATETIME,
    [NumCapRH] INT,
    [NumResFer] INT,
    [DataAnoAqFerias] DATETIME,
    [DataRetorno] DATETIME,
    [NumReintegracao] INT,
    [DataRescisao] DATETIME,
    [ContabilizaPagadora_CapEmp] BIT,
    [Tipo_RatRes] INT,
    [Complementar_Res] INT
);
CREATE TABLE [VwContab_AdiantamentoRubrica] (
    [Liquido] INT,
    [EmpresaLot] SMALLINT,
    [EmpresaContab] SMALLINT,
    [EmpresaPagamento] SMALLINT,
    [EmpresaProc] SMALLINT,
    [ObraLot] VARCHAR(5),
    [ObraContab] VARCHAR(5),
    [ObraPagamento] VARCHAR(5),
    [ObraProc] VARCHAR(5),
    [DataFolha] DATETIME,
    [TipoFolha] VARCHAR(22),
    [Valor] NUMERIC(38,6),
    [Valor_Pag] NUMERIC(38,6),
    [CAP] VARCHAR(30),
    [Tipo_PD] VARCHAR(1),
    [Retencao_PD] BIT,
    [CodProvDesc] SMALLINT,
    [NumProc] INT,
    [NumProcPDC] INT,
    [Cod_pes] INT,
    [Nome_pes] VARCHAR(150),
    [Reintegrado] INT,
    [Tipo] VARCHAR(36),
    [Ord] INT,
    [DescCap] VARCHAR(50),
    [DataPgto] DATETIME,
    [NumCapRH] INT,
    [NumResFer] INT,
    [DataAnoAqFerias] DATETIME,
    [DataRetorno] DATETIME,
    [NumReintegracao] INT,
    [DataRescisao] DATETIME,
    [ContabilizaPagadora_CapEmp] BIT,
    [Tipo_RatRes] INT,
    [Complementar_Res] INT
);
CREATE TABLE [VwContab_CalculoLiquido] (
    [Liquido] INT,
    [EmpresaLot] SMALLINT,
    [EmpresaContab] SMALLINT,
    [EmpresaPagamento] SMALLINT,
    [EmpresaProc] SMALLINT,
    [ObraLot] VARCHAR(5),
    [ObraContab] VARCHAR(5),
    [ObraPagamento] VARCHAR(5),
    [ObraProc] VARCHAR(5),
    [DataFolha] DATETIME,
    [TipoFolha] VARCHAR(20),
    [Valor] NUMERIC(18,6),
    [Valor_Pag] NUMERIC(18,6),
    [CAP] VARCHAR(30),
    [Tipo_PD] CHAR(30),
    [Retencao_PD] BIT,
    [CodProvDesc] SMALLINT,
    [NumProc] INT,
    [Cod_pes] INT,
    [Nome_pes] VARCHAR(150),
    [Reintegrado] TINYINT,
    [Tipo] VARCHAR(27),
    [Ord] INT,
    [DescCap] VARCHAR(50),
    [DataPgto] DATETIME,
    [NumCapRH] INT,
    [NumResFer] INT,
    [DataAnoAqFerias] DATETIME,
    [DataRetorno] DATETIME,
    [NumReintegracao] INT,
    [DataRescisao] DATETIME,
    [ContabilizaPagadora_CapEmp] BIT,
    [Tipo_RatRes] INT,
    [Complementar_Res] INT
);
CREATE TABLE [VwContab_CalculoRubrica] (
    [Liquido] INT,
    [EmpresaLot] SMALLINT,
    [EmpresaContab] SMALLINT,
    [EmpresaPagamento] SMALLINT,
    [EmpresaProc] SMALLINT,
    [ObraLot] VARCHAR(5),
    [ObraContab] VARCHAR(5),
    [ObraPagamento] VARCHAR(5),
    [ObraProc] VARCHAR(5),
    [DataFolha] DATETIME,
    [TipoFolha] VARCHAR(20),
    [Valor] NUMERIC(38,6),
    [Valor_Pag] NUMERIC(38,6),
    [CAP] VARCHAR(30),
    [Tipo_PD] VARCHAR(1),
    [Retencao_PD] BIT,
    [CodProvDesc] SMALLINT,
    [NumProc] INT,
    [NumProcPDC] INT,
    [Cod_pes] INT,
    [Nome_pes] VARCHAR(150),
    [Reintegrado] TINYINT,
    [Tipo] VARCHAR(51),
    [Ord] INT,
    [DescCap] VARCHAR(50),
    [DataPgto] DATETIME,
    [NumCapRH] INT,
    [NumResFer] INT,
    [DataAnoAqFerias] DATETIME,
    [DataRetorno] DATETIME,
    [NumReintegracao] INT,
    [DataRescisao] DATETIME,
    [ContabilizaPagadora_CapEmp] BIT,
    [Tipo_RatRes] INT,
    [Complementar_Res] INT
);
CREATE TABLE [VwContab_DecimoTerceiroLiquido] (
    [Liquido] INT,
    [EmpresaLot] SMALLINT,
    [EmpresaContab] SMALLINT,
    [EmpresaPagamento] SMALLINT,
    [EmpresaProc] SMALLINT,
    [ObraLot] VARCHAR(5),
    [ObraContab] VARCHAR(5),
    [ObraPagamento] VARCHAR(5),
    [ObraProc] VARCHAR(5),
    [DataFolha] DATETIME,
    [TipoFolha] VARCHAR(15),
    [Valor] NUMERIC(18,6),
    [Valor_Pag] NUMERIC(18,6),
    [CAP] VARCHAR(30),
    [Tipo_PD] CHAR(30),
    [Retencao_PD] BIT,
    [CodProvDesc] SMALLINT,
    [NumProc] INT,
    [Cod_pes] INT,
    [Nome_pes] VARCHAR(150),
    [Reintegrado] TINYINT,
    [Tipo] VARCHAR(30),
    [Ord] INT,
    [DescCap] VARCHAR(50),
    [DataPgto] DATETIME,
    [NumCapRH] INT,
    [NumResFer] INT,
    [DataAnoAqFerias] DATETIME,
    [DataRetorno] DATETIME,
    [NumReintegracao] INT,
    [DataRescisao] DATETIME,
    [ContabilizaPagadora_CapEmp] BIT,
    [Tipo_RatRes] INT,
    [Complementar_Res] INT
);
CREATE TABLE [VwContab_FeriasLiquido] (
    [Liquido] INT,
    [EmpresaLot] SMALLINT,
    [EmpresaContab] SMALLINT,
    [EmpresaPagamento] SMALLINT,
    [EmpresaProc] SMALLINT,
    [ObraLot] VARCHAR(5),
    [ObraContab] VARCHAR(5),
    [ObraPagamento] VARCHAR(5),
    [ObraProc] VARCHAR(5),
    [DataFolha] DATETIME,
    [TipoFolha] VARCHAR(6),
    [Valor] NUMERIC(18,6),
    [Valor_Pag] NUMERIC(18,6),
    [CAP] VARCHAR(30),
    [Tipo_PD] CHAR(30),
    [Retencao_PD] BIT,
    [CodProvDesc] SMALLINT,
    [NumProc] INT,
    [Cod_pes] INT,
    [Nome_pes] VARCHAR(150),
    [Reintegrado] INT,
    [GeraProcessoEhEstavaVazio] INT,
    [Tipo] VARCHAR(6),
    [Ord] INT,
    [DescCap] VARCHAR(50),
    [DataPgto] DATETIME,
    [NumCapRH] INT,
    [NumResFer] SMALLINT,
    [DataAnoAqFerias] DATETIME,
    [DataRetorno] DATETIME,
    [NumReintegracao] INT,
    [DataRescisao] DATETIME,
    [ContabilizaPagadora_CapEmp] BIT,
    [Tipo_RatRes] INT,
    [Complementar_Res] INT
);
CREATE TABLE [VwContab_FeriasRubrica] (
    [Liquido] INT,
    [EmpresaLot] SMALLINT,
    [EmpresaContab] SMALLINT,
    [EmpresaPagamento] SMALLINT,
    [EmpresaProc] SMALLINT,
    [ObraLot] VARCHAR(5),
    [ObraContab] VARCHAR(5),
    [ObraPagamento] VARCHAR(5),
    [ObraProc] VARCHAR(5),
    [DataFolha] DATETIME,
    [TipoFolha] VARCHAR(6),
    [Valor] NUMERIC(38,6),
    [Valor_Pag] NUMERIC(38,6),
    [CAP] VARCHAR(30),
    [Tipo_PD] VARCHAR(1),
    [Retencao_PD] BIT,
    [CodProvDesc] SMALLINT,
    [NumProc] INT,
    [NumProcPDC] INT,
    [Cod_pes] INT,
    [Nome_pes] VARCHAR(150),
    [Reintegrado] INT,
    [GeraProcessoEhEstavaVazio] INT,
    [Tipo] VARCHAR(30),
    [Ord] INT,
    [DescCap] VARCHAR(50),
    [DataPgto] DATETIME,
    [NumCapRH] INT,
    [NumResFer] SMALLINT,
    [DataAnoAqFerias] DATETIME,
    [DataRetorno] DATETIME,
    [NumReintegracao] INT,
    [DataRescisao] DATETIME,
    [ContabilizaPagadora_CapEmp] BIT,
    [Tipo_RatRes] INT,
    [Complementar_Res] INT
);
CREATE TABLE [VwContab_RescisaoLiquido] (
    [Liquido] INT,
    [EmpresaLot] SMALLINT,
    [EmpresaContab] SMALLINT,
    [EmpresaPagamento] SMALLINT,
    [EmpresaProc] SMALLINT,
    [ObraLot] VARCHAR(5),
    [ObraContab] VARCHAR(5),
    [ObraPagamento] VARCHAR(5),
    [ObraProc] VARCHAR(5),
    [DataFolha] DATETIME,
    [TipoFolha] VARCHAR(8),
    [Valor] NUMERIC(18,6),
    [Valor_Pag] NUMERIC(18,6),
    [CAP] VARCHAR(30),
    [Tipo_PD] CHAR(30),
    [Retencao_PD] BIT,
    [CodProvDesc] SMALLINT,
    [NumProc] INT,
    [Cod_pes] INT,
    [Nome_pes] VARCHAR(150),
    [Reintegrado] INT,
    [Tipo] VARCHAR(23),
    [Ord] INT,
    [DescCap] VARCHAR(50),
    [DataPgto] DATETIME,
    [NumCapRH] INT,
    [NumResFer] TINYINT,
    [DataAnoAqFerias] DATETIME,
    [DataRetorno] DATETIME,
    [NumReintegracao] INT,
    [DataRescisao] DATETIME,
    [ContabilizaPagadora_CapEmp] BIT,
    [Tipo_RatRes] TINYINT,
    [Complementar_Res] BIT
);
CREATE TABLE [VwContab_RescisaoRubrica] (
    [Liquido] INT,
    [EmpresaLot] SMALLINT,
    [EmpresaContab] SMALLINT,
    [EmpresaPagamento] SMALLINT,
    [EmpresaProc] SMALLINT,
    [ObraLot] VARCHAR(5),
    [ObraContab] VARCHAR(5),
    [ObraPagamento] VARCHAR(5),
    [ObraProc] VARCHAR(5),
    [DataFolha] DATETIME,
    [TipoFolha] VARCHAR(8),
    [Valor] NUMERIC(38,6),
    [Valor_Pag] NUMERIC(38,6),
    [CAP] VARCHAR(30),
    [Tipo_PD] VARCHAR(1),
    [Retencao_PD] BIT,
    [CodProvDesc] SMALLINT,
    [NumProc] INT,
    [NumProcPDC] INT,
    [Cod_pes] INT,
    [Nome_pes] VARCHAR(150),
    [Reintegrado] INT,
    [Tipo] VARCHAR(47),
    [Ord] INT,
    [DescCap] VARCHAR(50),
    [DataPgto] DATETIME,
    [NumCapRH] INT,
    [NumResFer] TINYINT,
    [DataAnoAqFerias] DATETIME,
    [DataRetorno] DATETIME,
    [NumReintegracao] INT,
    [DataRescisao] DATETIME,
    [ContabilizaPagadora_CapEmp] BIT,
    [Tipo_RatRes] TINYINT,
    [Complementar_Res] BIT
);
CREATE TABLE [Webhook] (
    [Codigo_whook] INT IDENTITY(1,1),
    [Nome_whook] VARCHAR(120),
    [Url_whook] VARCHAR(255),
    [Hmacsecret_whook] VARCHAR(255),
    [DataCriacao_whook] DATETIME,
    [UsuarioCriacao_whook] VARCHAR(8),
    [DataAlteracao_whook] DATETIME,
    [UsuarioAlteracao_whook] VARCHAR(8),
    [CodigoEvento_whook] INT,
    PRIMARY KEY ([Codigo_whook])
);
CREATE TABLE [WorkFlow] (
    [NumVcwf_Wkf] INT,
    [NumWorkflow_wkf] SMALLINT,
    [DataCad_wkf] DATETIME,
    [UsrCad_wkf] VARCHAR(8),
    [Prazo_wkf] INT,
    [NumOco_wkf] INT,
    PRIMARY KEY ([NumVcwf_Wkf], [NumWorkflow_wkf])
);
CREATE TABLE [CategoriaMix] (
    [Num_mix] INT,
    [Desc_mix] VARCHAR(30),
    [AtInat_mix] BIT,
    [DataCad_mix] DATETIME,
    [UsrCad_mix] VARCHAR(8),
    PRIMARY KEY ([Num_mix])
);
CREATE TABLE [insumossgq] (
    [CodInsumo_ins] VARCHAR(10),
    [Crite_ins] VARCHAR(255),
    [Especi_ins] VARCHAR(1000),
    [Iden_ins] VARCHAR(255),
    [Orienta_ins] VARCHAR(255),
    [Obs_ins] VARCHAR(255),
    [Verifi_ins] TINYINT,
    [Controlar_ins] BIT,
    PRIMARY KEY ([CodInsumo_ins])
);
CREATE TABLE [vendaShopping] (
    [Empresa_vsh] SMALLINT,
    [Obra_vsh] VARCHAR(5),
    [NumVend_vsh] INT,
    [CodAtividade_vsh] VARCHAR(10),
    [ContratoCto_vsh] TINYINT,
    [BaseAluguelPercentual_vsh] TINYINT,
    [Area_vsh] NUMERIC(10,2),
    [Frente_vsh] NUMERIC(10,2),
    [Profundidade_vsh] NUMERIC(10,2),
    [NumLocal_vsh] INT,
    [AluguelPercent_vsh] NUMERIC(18,6),
    [TipoReceitaInformada_vsh] TINYINT,
    [ValBaseFPP_vsh] NUMERIC(18,6),
    [ValBaseCRD_vsh] NUMERIC(18,6),
    [ValPercenFPP_vsh] NUMERIC(18,6),
    PRIMARY KEY ([Empresa_vsh], [NumVend_vsh], [Obra_vsh])
);
CREATE TABLE [CodigoServicoFiscal] (
    [Num_csf] INT IDENTITY(1,1),
    [Descr_csf] VARCHAR(500),
    [PorcBaseCalculoIRRF_csf] NUMERIC(18,6),
    [PorcIRRF_csf] NUMERIC(18,6),
    [DeduzirNfIRRF_csf] BIT,
    [ReterINSSMenorQueMinimo_csf] BIT,
    [PorcBaseCalculoINSS_csf] NUMERIC(18,6),
    [PorcINSS_csf] NUMERIC(18,6),
    [DeduzirNfINSS_csf] BIT,
    [PorcBaseCalculoPIS_csf] NUMERIC(18,6),
    [PorcPIS_csf] NUMERIC(18,6),
    [DeduzirNfPIS_csf] BIT,
    [PorcBaseCalculoCOFINS_csf] NUMERIC(18,6),
    [PorcCOFINS_csf] NUMERIC(18,6),
    [DeduzirNfCOFINS_csf] BIT,
    [PorcBaseCalculoCSLL_csf] NUMERIC(18,6),
    [PorcCSLL_csf] NUMERIC(18,6),
    [DeduzirNfCSLL_csf] BIT,
    [UsrCad_csf] VARCHAR(8),
    [DataCad_csf] DATETIME,
    [AtInat_csf] TINYINT,
    [NumCimpIRRF_csf] INT,
    [NumCimpPIS_csf] INT,
    [NumCimpCOFINS_csf] INT,
    [NumCimpCSLL_csf] INT,
    [NumCimpINSS_csf] INT,
    [PorcBaseCalculoISS_csf] NUMERIC(18,6),
    [PorcISS_csf] NUMERIC(18,6),
    [DeduzirNfISS_csf] BIT,
    [NumCimpISS_csf] INT,
    [UsoPara_csf] TINYINT,
    [CodigoTtsr_csf] VARCHAR(9),
    [PorcBaseCalculoINSSAdicional_csf] NUMERIC(18,6),
    [PorcINSSAdicional_csf] NUMERIC(18,6),
    [DeduzirNfINSSAdicional_csf] BIT,
    [TipoINSSAdicional_csf] TINYINT,
    [CodigoCsrf_csf] VARCHAR(5),
    [CapISS_csf] VARCHAR(30),
    [CapIRRF_csf] VARCHAR(30),
    [CapPIS_csf] VARCHAR(30),
    [CapCOFINS_csf] VARCHAR(30),
    [CapCSLL_csf] VARCHAR(30),
    [CapINSS_csf] VARCHAR(30),
    [CodigoTnrr_csf] VARCHAR(5),
    [CodigoNbs_csf] VARCHAR(9),
    [NumSTCBSIBS_csf] INT,
    [NumClassTrib_csf] INT,
    [NumCimpCBS_csf] INT,
    [NumCimpIBSUF_csf] INT,
    [NumCimpIBSMun_csf] INT,
    [CapCBS_csf] VARCHAR(30),
    [CapIBSUF_csf] VARCHAR(30),
    [CapIBSMun_csf] VARCHAR(30),
    [PorcentReducaoCBS_csf] NUMERIC(18,15),
    [PorcentReducaoIBS_csf] NUMERIC(18,15),
    [CodigoTctn_csf] VARCHAR(6),
    [NumSTCBSIBSReg_csf] INT,
    [NumClassTribReg_csf] INT,
    [CodigoTiop_csf] VARCHAR(6),
    [TipoOperacao_csf] TINYINT,
    PRIMARY KEY ([Num_csf])
);
CREATE TABLE [Empresas] (
    [Codigo_emp] SMALLINT,
    [Desc_emp] VARCHAR(150),
    [CGC_emp] VARCHAR(14),
    [IE_emp] VARCHAR(20),
    [Endereco_emp] VARCHAR(100),
    [Setor_emp] VARCHAR(100),
    [Cidade_emp] VARCHAR(50),
    [UF_emp] VARCHAR(5),
    [CEP_emp] VARCHAR(8),
    [Fone_emp] VARCHAR(20),
    [Fax_emp] VARCHAR(20),
    [RedIcms_emp] NUMERIC(18,6),
    [IpiIsenta_emp] TINYINT,
    [AtInat_emp] TINYINT,
    [CodEmPresaNet_emp] VARCHAR(10),
    [Anexos_Emp] TINYINT,
    [InscrMunic_emp] VARCHAR(30),
    [EmpresaFolha_emp] VARCHAR(10),
    [NumCid_emp] INT,
    [Email_emp] VARCHAR(50),
    [TipoInsc_emp] TINYINT,
    [NumEnd_emp] VARCHAR(20),
    [OptSimples_emp] TINYINT,
    [QtdeSocio_Emp] TINYINT,
    [DDDFone_Emp] VARCHAR(2),
    [DDDFax_Emp] VARCHAR(2),
    [IncetivadorCultural_emp] BIT,
    [CodIdxCorrPat_Emp] VARCHAR(5),
    [CodIdxIndPat_Emp] VARCHAR(5),
    [DataSimples_emp] DATETIME,
    [InsNIRE_emp] VARCHAR(11),
    [InsSuframa_emp] VARCHAR(9),
    [NumBrr_emp] INT,
    [NumLogr_emp] INT,
    [CodPesEmpresa_emp] INT,
    [CodGrupo_emp] VARCHAR(30),
    [NomeFantasia_emp] VARCHAR(150),
    PRIMARY KEY ([Codigo_emp])
);
CREATE TABLE [NotaFiscalEntTotalServico] (
    [Empresa_nfets] SMALLINT,
    [NumNfe_nfets] INT,
    [ISSNota_nfets] TINYINT,
    [PorcISS_nfets] NUMERIC(18,6),
    [ValTotServ_nfets] NUMERIC(18,6),
    [OrigemBaseCalcISS_nfets] TINYINT,
    [ValISS_nfets] NUMERIC(18,6),
    [DeduzirNfISS_nfets] BIT,
    [PorcIRRF_nfets] NUMERIC(18,6),
    [OrigemBaseCalcIRRF_nfets] TINYINT,
    [ValIRRF_nfets] NUMERIC(18,6),
    [DeduzirNfIRRF_nfets] BIT,
    [PorcPIS_nfets] NUMERIC(18,6),
    [OrigemBaseCalcPIS_nfets] TINYINT,
    [ValPIS_nfets] NUMERIC(18,6),
    [DeduzirNfPIS_nfets] BIT,
    [PorcCOFINS_nfets] NUMERIC(18,6),
    [OrigemBaseCalcCOFINS_nfets] TINYINT,
    [ValCOFINS_nfets] NUMERIC(18,6),
    [DeduzirNfCOFINS_nfets] BIT,
    [PorcCSSL_nfets] NUMERIC(18,6),
    [OrigemBaseCalcCSSL_nfets] TINYINT,
    [ValCSSL_nfets] NUMERIC(18,6),
    [DeduzirNfCSSL_nfets] BIT,
    [PorcINSS_nfets] NUMERIC(18,6),
    [OrigemBaseCalcINSS_nfets] TINYINT,
    [ValINSS_nfets] NUMERIC(18,6),
    [DeduzirNfINSS_nfets] BIT,
    [ValBenSociais_nfets] NUMERIC(18,6),
    [CodImpostoIRRF_nfets] VARCHAR(10),
    [CodImpostoPIS_nfets] VARCHAR(10),
    [CodImpostoCOFINS_nfets] VARCHAR(10),
    [CodImpostoCSSL_nfets] VARCHAR(10),
    [CodImpostoINSS_nfets] VARCHAR(10),
    [CodImpostoISS_nfets] VARCHAR(10),
    [PorcBaseCalculoISS_nfets] NUMERIC(18,6),
    [ValBaseCalculoISS_nfets] NUMERIC(18,6),
    [PorcBaseCalculoIRRF_nfets] NUMERIC(18,6),
    [ValBaseCalculoIRRF_nfets] NUMERIC(18,6),
    [PorcBaseCalculoPIS_nfets] NUMERIC(18,6),
    [ValBaseCalculoPIS_nfets] NUMERIC(18,6),
    [PorcBaseCalculoCOFINS_nfets] NUMERIC(18,6),
    [ValBaseCalculoCOFINS_nfets] NUMERIC(18,6),
    [PorcBaseCalculoCSSL_nfets] NUMERIC(18,6),
    [ValBaseCalculoCSSL_nfets] NUMERIC(18,6),
    [PorcBaseCalculoINSS_nfets] NUMERIC(18,6),
    [ValBaseCalculoINSS_nfets] NUMERIC(18,6),
    [ValParcDeduzirIRRF_nfets] NUMERIC(18,6),
    [ValBasePisCredito_nfets] NUMERIC(18,6),
    [ValPisCredito_nfets] NUMERIC(18,6),
    [ValBaseCofinsCredito_nfets] NUMERIC(18,6),
    [ValCofinsCredito_nfets] NUMERIC(18,6),
    [NumCimpISS_nfets] INT,
    [NumCimpIRRF_nfets] INT,
    [NumCimpPIS_nfets] INT,
    [NumCimpCOFINS_nfets] INT,
    [NumCimpCSLL_nfets] INT,
    [NumCimpINSS_nfets] INT,
    [OrigemBaseCalcINSSAdicional_nfets] TINYINT,
    [PorcBaseCalculoINSSAdicional_nfets] NUMERIC(18,6),
    [PorcINSSAdicional_nfets] NUMERIC(18,6),
    [DeduzirNfINSSAdicional_nfets] BIT,
    [TipoINSSAdicional_nfets] TINYINT,
    [ValINSSAdicional_nfets] NUMERIC(18,6),
    [ValBaseCalculoINSSAdicional_nfets] NUMERIC(18,6),
    [ISSPossuiDiferencaXML_nfets] BIT,
    [IRRFPossuiDiferencaXML_nfets] BIT,
    [PISPossuiDiferencaXML_nfets] BIT,
    [COFINSPossuiDiferencaXML_nfets] BIT,
    [CSLLPossuiDiferencaXML_nfets] BIT,
    [INSSPossuiDiferencaXML_nfets] BIT,
    [PorcCBS_nfets] NUMERIC(18,15),
    [PorcCBSEfetiva_nfets] NUMERIC(18,15),
    [PorcIBSUF_nfets] NUMERIC(18,15),
    [PorcIBSUFEfetiva_nfets] NUMERIC(18,15),
    [PorcIBSMunicipio_nfets] NUMERIC(18,15),
    [PorcIBSMunicipioEfetiva_nfets] NUMERIC(18,15),
    [ValBaseCBSIBS_nfets] NUMERIC(18,2),
    [ValCBS_nfets] NUMERIC(18,2),
    [ValIBSUF_nfets] NUMERIC(18,2),
    [ValIBSMunicipio_nfets] NUMERIC(18,2),
    [NumCimpCBS_nfets] INT,
    [NumCimpIBSUF_nfets] INT,
    [NumCimpIBSMun_nfets] INT,
    [PorcentReducaoCBS_nfets] NUMERIC(18,15),
    [PorcentReducaoIBS_nfets] NUMERIC(18,15),
    [CodImpostoCBS_nfets] VARCHAR(10),
    [CodImpostoIBSUF_nfets] VARCHAR(10),
    [CodImpostoIBSMun_nfets] VARCHAR(10),
    PRIMARY KEY ([Empresa_nfets], [NumNfe_nfets])
);
CREATE TABLE [NotasFiscaisEnt] (
    [Empresa_nfe] SMALLINT,
    [Serie_nfe] VARCHAR(5),
    [CodPes_nfe] INT,
    [Especie_nfe] VARCHAR(2),
    [NumNfAux_nfe] VARCHAR(20),
    [Usuario_nfe] VARCHAR(8),
    [Tipo_nfe] SMALLINT,
    [IESubst_nfe] VARCHAR(30),
    [DataEmis_nfe] DATETIME,
    [DataSaiEnt_nfe] DATETIME,
    [PracaPgto_nfe] VARCHAR(50),
    [UfPgto_nfe] VARCHAR(5),
    [ValorTotNota_nfe] NUMERIC(18,6),
    [UFNf_nfe] VARCHAR(5),
    [Obs_nfe] VARCHAR(5000),
    [Status_nfe] TINYINT,
    [CodServAux_nfe] VARCHAR(20),
    [DataCad_nfe] DATETIME,
    [UsrCadStatus_nfe] VARCHAR(8),
    [DataCadStatus_nfe] DATETIME,
    [EmpresaEscr_nfe] SMALLINT,
    [Num_nfe] INT,
    [EspecieAux_nfe] VARCHAR(10),
    [SerieAux_nfe] VARCHAR(5),
    [NumMnf_nfe] INT,
    [NfEletronica_nfe] BIT,
    [NaturezaOperacaoAux_nfe] VARCHAR(2),
    [OptanteSimplesNacional_nfe] TINYINT,
    [SPEDPisCofins_nfe] BIT,
    [ObraRelAdm_nfe] VARCHAR(5),
    [NumRelAdm_nfe] INT,
    [ChaveNFe_nfe] VARCHAR(50),
    [NumCid_nfe] INT,
    [ClasseConsumo_nfe] VARCHAR(2),
    [TipoLigacao_nfe] TINYINT,
    [GrupoTensao_nfe] VARCHAR(2),
    [TipoAssinante_nfe] TINYINT,
    [Anexos_nfe] TINYINT,
    [NFePropria_nfe] BIT,
    [NumNfle_nfe] INT,
    [CodFisc_nfe] VARCHAR(10),
    [NumCsf_nfe] INT,
    [NumApd_nfe] INT,
    [EnviarSPEDReinf_nfe] BIT,
    [CodigoTtsr_nfe] VARCHAR(9),
    [Obra_nfe] VARCHAR(5),
    [TipoContribuinteICMS_nfe] TINYINT,
    [CodTributacaoMunicipio_nfe] VARCHAR(20),
    [CEIObra_nfe] VARCHAR(20),
    [Origem_nfe] TINYINT,
    [RatearImpostosRetidos_nfe] BIT,
    [CodigoTnrr_nfe] VARCHAR(5),
    [PgtoPremiacaoREINF_nfe] BIT,
    [DataSorteioREINF_nfe] DATETIME,
    [ValorPremioREINF_nfe] NUMERIC(18,6),
    [CodigoNbs_nfe] VARCHAR(9),
    [FinalidadeNFe_nfe] TINYINT,
    [TipoDebito_nfe] VARCHAR(2),
    [TipoCredito_nfe] VARCHAR(2),
    [STCBS_nfe] VARCHAR(3),
    [NumSTCBS_nfe] INT,
    [ClassTribCBS_nfe] VARCHAR(6),
    [NumCTCBS_nfe] INT,
    PRIMARY KEY ([Empresa_nfe], [Num_nfe])
);
CREATE TABLE [Obras] (
    [Cod_obr] VARCHAR(5),
    [Fisc_obr] VARCHAR(5),
    [Descr_obr] VARCHAR(255),
    [Ender_obr] VARCHAR(100),
    [Setor_obr] VARCHAR(100),
    [Cid_obr] VARCHAR(50),
    [Uf_obr] VARCHAR(5),
    [Cep_obr] VARCHAR(8),
    [Dtini_obr] DATETIME,
    [Dtfim_obr] DATETIME,
    [Status_obr] TINYINT,
    [Fone_obr] VARCHAR(20),
    [Fax_obr] VARCHAR(20),
    [CodGrupo_obr] VARCHAR(30),
    [TipoObra_obr] TINYINT,
    [FiscRec_obr] VARCHAR(5),
    [EnderEntr_obr] VARCHAR(100),
    [SetorEntr_obr] VARCHAR(100),
    [CidEntr_obr] VARCHAR(50),
    [UfEntr_obr] VARCHAR(5),
    [CepEntr_obr] VARCHAR(8),
    [TipoOC_obr] TINYINT,
    [EmpPaga_obr] INT,
    [EmpFatura_obr] INT,
    [CodObrNet_obr] VARCHAR(10),
    [CodCentroCustoNet_obr] VARCHAR(10),
    [CodEnderEntregaNet_obr] VARCHAR(10),
    [CodRegiaoNet_obr] VARCHAR(10),
    [DataCad_obr] DATETIME,
    [UsrCad_obr] VARCHAR(8),
    [DataAlt_obr] DATETIME,
    [UsrAlt_obr] VARCHAR(8),
    [Anexos_obr] TINYINT,
    [CarenciaAtraso_obr] TINYINT,
    [Multa_obr] NUMERIC(18,6),
    [Juros_obr] NUMERIC(18,15),
    [JurosContrato_obr] TINYINT,
    [CorrecaoAtr_obr] TINYINT,
    [TipoUtilFis_Obr] TINYINT,
    [TipoUtilFin_Obr] TINYINT,
    [FoneEntr_obr] VARCHAR(20),
    [FaxEntr_obr] VARCHAR(50),
    [MesReplanejar_obr] DATETIME,
    [ContaPlc_obr] VARCHAR(20),
    [ContaBanco_obr] VARCHAR(20),
    [NumeroBanco_obr] SMALLINT,
    [Carteira_obr] VARCHAR(5),
    [LotacaoFolha_obr] VARCHAR(20),
    [CEI_obr] VARCHAR(20),
    [NumCid_obr] INT,
    [NumCidEntr_obr] INT,
    [PorcTolEntrega_obr] NUMERIC(5,2),
    [ContaBancoPg_obr] VARCHAR(20),
    [NumeroBancoPg_obr] SMALLINT,
    [Empresa_obr] SMALLINT,
    [NumeroBancoAdm_obr] SMALLINT,
    [ContaBancoAdm_obr] VARCHAR(20),
    [CarteiraAdm_obr] VARCHAR(5),
    [ValidaFeriado_Obr] TINYINT,
    [NumSet_obr] SMALLINT,
    [NumContEmpree_obr] VARCHAR(40),
    [NumEmpree_obr] VARCHAR(50),
    [ReajusteAnual_obr] TINYINT,
    [DataLancamento_obr] DATETIME,
    [NumCreci_obr] INT,
    [TipoCreci_obr] VARCHAR(3),
    [FimAnuncio_obr] VARCHAR(150),
    [DiaUtil_Obr] BIT,
    [EmpresaIntermediadora_Obr] SMALLINT,
    [EmpSet_obr] SMALLINT,
    [CustoDesembolso_Obr] BIT,
    [DDDFone_Obr] VARCHAR(2),
    [DDDFoneEntr_Obr] VARCHAR(2),
    [DDDFax_Obr] VARCHAR(2),
    [DDDFaxEnt_Obr] VARCHAR(2),
    [BoletoDetalhado_obr] BIT,
    [PorcTxAdm_Obr] NUMERIC(18,6),
    [FecharMesAutomatico_obr] BIT,
    [TipoCaucaoTxAdm_Obr] BIT,
    [CaucaoTxAdm_Obr] NUMERIC(9,6),
    [ImpostosTxAdm_Obr] NUMERIC(9,6),
    [NumPcbObra_obr] INT,
    [NumPcbAdm_obr] INT,
    [NumPcbAvulso_obr] INT,
    [AtInat_obr] BIT,
    [TipoTxAdm_Obr] BIT,
    [ApropriarCustoDtPgto_Obr] BIT,
    [ProcessoPago_Obr] BIT,
    [NumeroBancoBI_obr] SMALLINT,
    [ContaBi_obr] VARCHAR(20),
    [PorcTotPrecoUnit_Obr] NUMERIC(5,2),
    [ApontSiAplic_obr] BIT,
    [ControlaEstornoPL_obr] BIT,
    [FiscFolha_obr] VARCHAR(5),
    [ParcCustaAdm_obr] BIT,
    [ConvenioBancoPg_obr] VARCHAR(25),
    [ControlaValorLimite_obr] BIT,
    [PorcInadimp_obr] NUMERIC(18,15),
    [ControleSolicitacao_obr] BIT,
    [ObraTipoDepart_Obr] BIT,
    [CodGrupoContabil_obr] VARCHAR(30),
    [ControlaServExterno_obr] TINYINT,
    [MaxParcelamento_obr] SMALLINT,
    [ModalidadesCartao_obr] VARCHAR(5),
    [FiscControleFin_obr] VARCHAR(5),
    [CodPesObra_obr] INT,
    [PorcTotPrecoUnitReducao_Obr] NUMERIC(5,2),
    [NumPcbAvulsoPIX_obr] INT,
    PRIMARY KEY ([Cod_obr], [Empresa_obr])
);
CREATE TABLE [AdiantamentoQuinz] (
    [NumCapRH_AdQ] INT,
    [Empresa_AdQ] SMALLINT,
    [Obra_AdQ] VARCHAR(5),
    [DataFolha_AdQ] DATETIME,
    [ValorAdiant_AdQ] NUMERIC(18,6),
    [ValorRemuneracao_AdQ] NUMERIC(18,6),
    [ValorIrrf_AdQ] NUMERIC(18,6),
    [CodProvDesc_AdQ] SMALLINT,
    [ValorProvDesc_AdQ] NUMERIC(18,6),
    [ValorArredRem_AdQ] NUMERIC(18,6),
    [ValorTransporte_AdQ] NUMERIC(18,6),
    [QtdeHoras_AdQ] NUMERIC(18,6),
    [ValorArred_AdQ] NUMERIC(18,6),
    [ValorAdicional_AdQ] NUMERIC(18,6),
    [UsrCad_AdQ] VARCHAR(8),
    [DataCad_AdQ] DATETIME,
    [NumProc_AdQ] INT,
    [ObraProc_AdQ] VARCHAR(5),
    [EmpresaProc_AdQ] SMALLINT,
    [ValProventos_AdQ] NUMERIC(18,6),
    [ValDescontos_AdQ] NUMERIC(18,6),
    [ValBruto_AdQ] NUMERIC(18,6),
    [ValTribIrrf_AdQ] NUMERIC(18,6),
    [PorcAliqIrrf_AdQ] NUMERIC(8,5),
    [DataPgto_AdQ] DATETIME,
    [CAP_AdQ] VARCHAR(30),
    [DataPrevistaPgto_AdQ] DATETIME,
    [ValSalBase_AdQ] NUMERIC(18,6),
    [CodCargo_AdQ] VARCHAR(5),
    [NumFunc_AdQ] INT,
    [CodDep_AdQ] VARCHAR(5),
    [BaseBrutaIRRF_AdQ] NUMERIC(15,6),
    [VlrDedIRRFDependente_AdQ] NUMERIC(15,6),
    [IndicaCalculoIRRF_AdQ] TINYINT,
    PRIMARY KEY ([DataFolha_AdQ], [NumCapRH_AdQ])
);
CREATE TABLE [AprovacaoRequisicaoEstoqueMob] (
    [NumAprovReqEst_apRest] BIGINT IDENTITY(1,1),
    [NumReqEst_apRest] BIGINT,
    [EmpresaReqEst_apRest] SMALLINT,
    [ObraReqEst_apRest] VARCHAR(5),
    [ObservacaoReqEst_apRest] TEXT,
    [AprovadaReqEst_apRest] BIT,
    [QuemAprovouReqEst_apRest] VARCHAR(8),
    [DataAprovReqEst_apRest] DATETIME,
    PRIMARY KEY ([NumAprovReqEst_apRest])
);
CREATE TABLE [ApuracaoIRPJCSLL] (
    [Num_aic] INT IDENTITY(1,1),
    [Empresa_aic] SMALLINT,
    [Ano_aic] SMALLINT,
    [Periodo_aic] TINYINT,
    [ValTotRecOperacional_aic] NUMERIC(18,2),
    [ValTotRecFinanceira_aic] NUMERIC(18,2),
    [ValTotOutrasReceitas_aic] NUMERIC(18,2),
    [ValTotBaseIRPJ_aic] NUMERIC(18,2),
    [PorcAliqIRPJ_aic] NUMERIC(18,15),
    [ValIRPJ_aic] NUMERIC(18,2),
    [PorcAliqAdicIRPJ_aic] NUMERIC(18,15),
    [ValLimiteAdicIRPJ_aic] NUMERIC(18,2),
    [ValAdicIRPJ_aic] NUMERIC(18,2),
    [ValTotIRPJ_aic] NUMERIC(18,2),
    [ValIRRFretido_aic] NUMERIC(18,2),
    [ValIRPJpagar_aic] NUMERIC(18,2),
    [ValTotBaseCSLL_aic] NUMERIC(18,2),
    [PorcAliqCSLL_aic] NUMERIC(18,15),
    [ValCSLL_aic] NUMERIC(18,2),
    [ValCSLLretida_aic] NUMERIC(18,2),
    [ValCSLLpagar_aic] NUMERIC(18,2),
    [UsrCad_aic] VARCHAR(8),
    [DataCad_aic] DATETIME,
    [NumCimpIRPJ_aic] INT,
    [NumCimpCSLL_aic] INT,
    [ValTotExclusao_aic] NUMERIC(18,2),
    [ValTotCreditoIRPJ_aic] NUMERIC(18,2),
    [ValTotCreditoCSLL_aic] NUMERIC(18,2),
    [ValAcumuladoCreditoIRPJ_aic] NUMERIC(18,2),
    [ValAcumuladoCreditoCSLL_aic] NUMERIC(18,2),
    [ValCreditoPeriodoIRPJ_aic] NUMERIC(18,2),
    [ValCreditoPeriodoCSLL_aic] NUMERIC(18,2),
    [CapIRRFRetido_aic] VARCHAR(30),
    [CapIRPJTotal_aic] VARCHAR(30),
    [CapIRPJCredito_aic] VARCHAR(30),
    [CapCSLLRetida_aic] VARCHAR(30),
    [CapCSLLTotal_aic] VARCHAR(30),
    [CapCSLLCredito_aic] VARCHAR(30),
    PRIMARY KEY ([Num_aic])
);
CREATE TABLE [ApuracaoIRPJCSLLReal] (
    [Num_aicr] INT IDENTITY(1,1),
    [Empresa_aicr] SMALLINT,
    [TipoApur_aicr] TINYINT,
    [MesAnoApuracao_aicr] DATETIME,
    [Trimestre_aicr] TINYINT,
    [ValTotResultado_aicr] NUMERIC(18,2),
    [ValTotAdicoesIRPJ_aicr] NUMERIC(18,2),
    [ValTotAdicoesCSLL_aicr] NUMERIC(18,2),
    [ValTotExclusoesIRPJ_aicr] NUMERIC(18,2),
    [ValTotExclusoesCSLL_aicr] NUMERIC(18,2),
    [ValTotLucroRealIRPJ_aicr] NUMERIC(18,2),
    [ValTotLucroRealCSLL_aicr] NUMERIC(18,2),
    [ValTotPrejuizoFiscalAnterior_aicr] NUMERIC(18,2),
    [ValTotPrejuizoFiscalIRPJ_aicr] NUMERIC(18,2),
    [ValTotPrejuizoFiscalCSLL_aicr] NUMERIC(18,2),
    [ValTotBaseIRPJ_aicr] NUMERIC(18,2),
    [ValIRPJ_aicr] NUMERIC(18,2),
    [ValAdicIRPJ_aicr] NUMERIC(18,2),
    [ValTotCreditoIRRF_aicr] NUMERIC(18,2),
    [ValIRPJpagar_aicr] NUMERIC(18,2),
    [ValTotBaseCSLL_aicr] NUMERIC(18,2),
    [ValCSLL_aicr] NUMERIC(18,2),
    [ValTotCreditoCSLL_aicr] NUMERIC(18,2),
    [ValCSLLpagar_aicr] NUMERIC(18,2),
    [ValIRPJliquido_aicr] NUMERIC(18,2),
    [ValCSLLliquido_aicr] NUMERIC(18,2),
    [NumCimpIRPJ_aicr] INT,
    [NumCimpCSLL_aicr] INT,
    [ValCreditoIRRFProxExercicio_aicrv] NUMERIC(18,2),
    [ValCreditoCSLLProxExercicio_aicrv] NUMERIC(18,2),
    [UsrCad_aicr] VARCHAR(8),
    [DataCad_aicr] DATETIME,
    PRIMARY KEY ([Num_aicr])
);
CREATE TABLE [Boleto] (
    [SeuNum_Bol] BIGINT,
    [Banco_Bol] SMALLINT,
    [DataEmis_Bol] DATETIME,
    [DataGera_Bol] DATETIME,
    [NumArq_Bol] INT,
    [LocalPgto_Bol] VARCHAR(210),
    [NumDoc_Bol] VARCHAR(18),
    [Aceite_Bol] VARCHAR(3),
    [Especie_Bol] VARCHAR(50),
    [Carteira_Bol] VARCHAR(50),
    [EspecieDoc_Bol] VARCHAR(15),
    [AgCodCed_Bol] VARCHAR(27),
    [NossoNum_Bol] VARCHAR(27),
    [ValDesconto_Bol] NUMERIC(18,6),
    [ValDeducao_Bol] NUMERIC(18,6),
    [ValMoraMulta_Bol] NUMERIC(18,6),
    [ValAcrescimo_Bol] NUMERIC(18,6),
    [ValCobrado_Bol] NUMERIC(18,6),
    [ValDoc_Bol] NUMERIC(18,6),
    [Instrucao_Bol] VARCHAR(840),
    [CampoLivre_Bol] VARCHAR(50),
    [DataCorrecao_Bol] DATETIME,
    [UsoBanco_Bol] VARCHAR(15),
    [ClienteVen_Bol] INT,
    [DataVenc_bol] DATETIME,
    [ValDiaAtraso_Bol] NUMERIC(18,6),
    [ValMultaAtraso_Bol] NUMERIC(18,6),
    [Empresa_bol] SMALLINT,
    [ContaBanco_bol] VARCHAR(20),
    [BoletoParcial_bol] BIT,
    [InstrucaoImp_bol] VARCHAR(840),
    [LinhaDigitavel_Bol] VARCHAR(60),
    [DataAlt_Bol] DATETIME,
    [CedenteRemessa_bol] VARCHAR(150),
    [EnviaPorEmail_bol] BIT,
    [DataEnvioPorEmail_bol] DATETIME,
    [TipoCobranca_bol] TINYINT,
    [DataReenvioPorEmail_bol] DATETIME,
    [EmpresaPcb_bol] SMALLINT,
    [NumPcb_bol] INT,
    [Origem_bol] INT,
    [Agencia_bol] VARCHAR(10),
    [Convenio_bol] VARCHAR(30),
    [TipoInsc_bol] TINYINT,
    [CGC_bol] VARCHAR(14),
    [RegistroOnLine_Bol] BIT,
    [OrigemBoleto_bol] TINYINT,
    [Ididc_bol] BIGINT,
    [BoletoBase64_bol] NVARCHAR(MAX),
    [IdUnicoIntermediario_bol] BIGINT,
    [CodigoDeBarras_Bol] TEXT,
    [IdUnicoCancelamento_bol] BIGINT,
    PRIMARY KEY ([Banco_Bol], [SeuNum_Bol])
);
CREATE TABLE [BoletoConfirmado] (
    [SeuNum_Bol] BIGINT,
    [Banco_Bol] SMALLINT,
    [Num_Bol] INT IDENTITY(1,1),
    [NumDoc_Bol] VARCHAR(18),
    [Aceite_Bol] VARCHAR(3),
    [Especie_Bol] VARCHAR(50),
    [Carteira_Bol] VARCHAR(50),
    [EspecieDoc_Bol] VARCHAR(15),
    [AgCodCed_Bol] VARCHAR(27),
    [NossoNum_Bol] VARCHAR(27),
    [ValDesconto_Bol] NUMERIC(18,6),
    [ValDeducao_Bol] NUMERIC(18,6),
    [ValMoraMulta_Bol] NUMERIC(18,6),
    [ValAcrescimo_Bol] NUMERIC(18,6),
    [ValCobrado_Bol] NUMERIC(18,6),
    [ValDoc_Bol] NUMERIC(18,6),
    [DataCorrecao_Bol] DATETIME,
    [UsoBanco_Bol] VARCHAR(15),
    [ClienteVen_Bol] INT,
    [Empresa_Bol] SMALLINT,
    [ContaBanco_Bol] VARCHAR(20),
    [BoletoParcial_Bol] BIT,
    [LinhaDigitavel_Bol] VARCHAR(60),
    [DataEmis_Bol] DATETIME,
    [DataGera_Bol] DATETIME,
    [NumArq_Bol] INT,
    [LocalPgto_Bol] VARCHAR(210),
    [Instrucao_Bol] VARCHAR(840),
    [CampoLivre_Bol] VARCHAR(50),
    [DataVenc_Bol] DATETIME,
    [ValDiaAtraso_Bol] NUMERIC(18,6),
    [ValMultaAtraso_Bol] NUMERIC(18,6),
    [InstrucaoImp_Bol] VARCHAR(840),
    [StatusBanco_Bol] TINYINT,
    [CedenteRemessa_bol] VARCHAR(150),
    [EnviaPorEmail_bol] BIT,
    [DataEnvioPorEmail_bol] DATETIME,
    [TipoCobranca_bol] TINYINT,
    [DataReenvioPorEmail_bol] DATETIME,
    [EmpresaPcb_bol] SMALLINT,
    [NumPcb_bol] INT,
    [Origem_bol] INT,
    [Agencia_bol] VARCHAR(10),
    [Convenio_bol] VARCHAR(30),
    [TipoInsc_bol] TINYINT,
    [CGC_bol] VARCHAR(14),
    [RegistroOnLine_Bol] BIT,
    [OrigemBoleto_bol] TINYINT,
    [DataAlt_bol] DATETIME,
    [Ididc_bol] BIGINT,
    [BoletoBase64_bol] NVARCHAR(MAX),
    [IdUnicoIntermediario_bol] BIGINT,
    [CodigoDeBarras_Bol] TEXT,
    [IdUnicoCancelamento_bol] BIGINT,
    PRIMARY KEY ([Banco_Bol], [Num_Bol], [SeuNum_Bol])
);
CREATE TABLE [CAT] (
    [NumCapRH_cat] INT,
    [HoraAcidente_cat] INT,
    [HoraTrabAntes_cat] INT,
    [TipoAcidente_cat] TINYINT,
    [Tipo_cat] TINYINT,
    [CodGerAcid_cat] VARCHAR(20),
    [TipoGerAcid_cat] SMALLINT,
    [IndObito_cat] BIT,
    [IndComunicPolicia_cat] BIT,
    [TipoLocalAcid_cat] TINYINT,
    [DescLocalAcid_cat] VARCHAR(255),
    [NumBrrLocalAcid_cat] INT,
    [NumLogrLocalAcid_cat] INT,
    [DataAtendAtestado_cat] DATETIME,
    [HoraAtendAtestado_cat] INT,
    [IndInternacao_cat] BIT,
    [DurTratamento_cat] INT,
    [IndAfastamento_cat] BIT,
    [DiagProvavel_cat] VARCHAR(100),
    [CodCID_cat] VARCHAR(4),
    [CRMMedico_cat] VARCHAR(20),
    [UFMedico_cat] VARCHAR(5),
    [Observacao_cat] VARCHAR(255),
    [NumCatOrigem_cat] INT,
    [DataAlt_cat] DATETIME,
    [UsrAlt_cat] VARCHAR(8),
    [DataAcidente_Cat] DATETIME,
    [NumEnd_cat] VARCHAR(10),
    [Anexos_cat] TINYINT,
    [CodLesao_cat] VARCHAR(20),
    [TipoLesao_cat] SMALLINT,
    [CatEmitida_cat] TINYINT,
    [ObservEmitente_cat] VARCHAR(999),
    [DescCompLesao_cat] VARCHAR(200),
    [DataObito_cat] DATETIME,
    [EmpLocAcid_cat] SMALLINT,
    [CodParteAtingida_Cat] VARCHAR(20),
    [TipoTabParteAtingida_Cat] SMALLINT,
    [Lateralidade_cat] TINYINT,
    [CodAgenteCausador_Cat] VARCHAR(20),
    [TipoTabAgenteCausador_Cat] SMALLINT,
    [DscLograd_cat] VARCHAR(100),
    [CodPais_Cat] VARCHAR(20),
    [TipoTabPais_Cat] SMALLINT,
    [CodPostal_cat] VARCHAR(12),
    [ObraLocAcid_Cat] VARCHAR(5),
    [DataReferencia_cat] DATETIME,
    [Num_cat] INT IDENTITY(1,1),
    PRIMARY KEY ([Num_cat])
);
CREATE TABLE [Calculo] (
    [NumCapRH_Cal] INT,
    [DataFolha_Cal] DATETIME,
    [NumFunc_Cal] INT,
    [QtdeHora_Cal] NUMERIC(18,6),
    [ValProvento_Cal] NUMERIC(18,6),
    [ValDesconto_Cal] NUMERIC(18,6),
    [ValLiquido_Cal] NUMERIC(18,6),
    [ValFgts_Cal] NUMERIC(18,6),
    [ValTribFgts_Cal] NUMERIC(18,6),
    [ValTribInss_Cal] NUMERIC(18,6),
    [ValTribIrrf_Cal] NUMERIC(18,6),
    [ValTribIrrfF_Cal] NUMERIC(18,6),
    [ValTribInssF_Cal] NUMERIC(18,6),
    [ValTribInssD_Cal] NUMERIC(18,6),
    [ValTribIrrfD_Cal] NUMERIC(18,6),
    [ValTribFgtsD_Cal] NUMERIC(18,6),
    [CodSitF_Cal] VARCHAR(2),
    [NumCotaSalFam_Cal] TINYINT,
    [NumFalta_Cal] NUMERIC(18,6),
    [PorcAliqIrrf_Cal] NUMERIC(8,5),
    [ValDepIrrf_Cal] NUMERIC(18,6),
    [ValDespMedIrrf_Cal] NUMERIC(18,6),
    [QtdeHExtra_Cal] NUMERIC(18,6),
    [ValRemuneracao_Cal] NUMERIC(18,6),
    [UsrCad_Cal] VARCHAR(8),
    [DataCad_Cal] DATETIME,
    [Empresa_Cal] SMALLINT,
    [Obra_Cal] VARCHAR(5),
    [ValBruto_Cal] NUMERIC(18,6),
    [CEIObra_Cal] VARCHAR(20),
    [QtdeRemuneracao_Cal] SMALLINT,
    [PorcAliqInss_Cal] NUMERIC(8,5),
    [NumProc_Cal] INT,
    [LancManual_Cal] BIT,
    [EmpresaProc_Cal] SMALLINT,
    [ObraProc_Cal] VARCHAR(5),
    [DataPgto_Cal] DATETIME,
    [ValProvRemuneracao_Cal] NUMERIC(18,6),
    [ValDescRemuneracao_Cal] NUMERIC(18,6),
    [ValFgtsD_Cal] NUMERIC(18,6),
    [CAP_Cal] VARCHAR(30),
    [DataPrevistaPgto_Cal] DATETIME,
    [ValSalBase_Cal] NUMERIC(18,6),
    [CodCargo_Cal] VARCHAR(5),
    [CodDep_Cal] VARCHAR(5),
    [Reintegrado_Cal] TINYINT,
    [BaseBrutaIRRF_Cal] NUMERIC(15,6),
    [VlrDedIRRFPensao_Cal] NUMERIC(15,6),
    [IndicaCalculoIRRF_Cal] TINYINT,
    [BaseBrutaIRRFDifFerias_Cal] NUMERIC(15,6),
    [VlrDedIRRFPensaoDifFerias_Cal] NUMERIC(15,6),
    PRIMARY KEY ([DataFolha_Cal], [NumCapRH_Cal])
);
CREATE TABLE [CalculoMes] (
    [NumCapRH_CalM] INT,
    [DataFolha_CalM] DATETIME,
    [NumFunc_CalM] INT,
    [QtdeHora_CalM] NUMERIC(18,6),
    [ValorProvento_CalM] NUMERIC(18,6),
    [ValorDesconto_CalM] NUMERIC(18,6),
    [ValorLiquido_CalM] NUMERIC(18,6),
    [ValorFgts_CalM] NUMERIC(18,6),
    [ValorTribFgts_CalM] NUMERIC(18,6),
    [ValorTribInss_CalM] NUMERIC(18,6),
    [ValorTribIrrf_CalM] NUMERIC(18,6),
    [ValorTribIrrfF_CalM] NUMERIC(18,6),
    [ValorTribInssF_CalM] NUMERIC(18,6),
    [ValorTribInssD_CalM] NUMERIC(18,6),
    [ValorTribIrrfD_CalM] NUMERIC(18,6),
    [ValorTribFgtsD_CalM] NUMERIC(18,6),
    [CodSitF_CalM] VARCHAR(2),
    [NumCotaSalFam_CalM] TINYINT,
    [NumFalta_CalM] NUMERIC(18,6),
    [PorcAliqIrrf_CalM] NUMERIC(8,5),
    [ValorDepIrrf_CalM] NUMERIC(18,6),
    [ValorDespMedIrrf_CalM] NUMERIC(18,6),
    [QtdeHExtra_CalM] NUMERIC(18,6),
    [ValorRemuneracao_CalM] NUMERIC(18,6),
    [UsrCad_CalM] VARCHAR(8),
    [DataCad_CalM] DATETIME,
    [Empresa_CalM] SMALLINT,
    [Obra_CalM] VARCHAR(5),
    [ValorBruto_CalM] NUMERIC(18,6),
    [CEIObra_CalM] VARCHAR(20),
    [QtdeRemuneracao_CalM] SMALLINT,
    [PorcAliqInss_CalM] NUMERIC(8,5),
    [NumProc_CalM] INT,
    [LancManual_CalM] BIT,
    [EmpresaProc_CalM] SMALLINT,
    [ObraProc_CalM] VARCHAR(5),
    [DataPgto_CalM] DATETIME,
    [ValorProvRemuneracao_CalM] NUMERIC(18,6),
    [ValorDescRemuneracao_CalM] NUMERIC(18,6),
    [ValorFgtsD_CalM] NUMERIC(18,6),
    [CAP_CalM] VARCHAR(30),
    [DataPrevistaPgto_CalM] DATETIME,
    [ValSalBase_CalM] NUMERIC(18,6),
    [CodCargo_CalM] VARCHAR(5),
    [CodDep_CalM] VARCHAR(5),
    [Reintegrado_CalM] TINYINT,
    [BaseBrutaIRRF_CalM] NUMERIC(15,6),
    [VlrDedIRRFPensao_CalM] NUMERIC(15,6),
    [IndicaCalculoIRRF_CalM] TINYINT,
    [BaseBrutaIRRFDifFerias_CalM] NUMERIC(15,6),
    [VlrDedIRRFPensaoDifFerias_CalM] NUMERIC(15,6),
    PRIMARY KEY ([DataFolha_CalM], [NumCapRH_CalM])
);
CREATE TABLE [CampanhaDesconto] (
    [Num_cd] INT IDENTITY(1,1),
    [Descr_cd] VARCHAR(100),
    [ConfiguracaoPorEmpresa_dc] BIT,
    [DataInicio_cd] DATETIME,
    [DataTermino_cd] DATETIME,
    [DataCad_cd] DATETIME,
    [UsrCad_cd] VARCHAR(8),
    [AtInat_cd] INT,
    [TipoDesconto_cd] TINYINT,
    [QtdeParcelasSemAtraso_cd] SMALLINT,
    [Anexos_cd] TINYINT,
    [DataInicioVenda_cd] DATETIME,
    [DataTerminoVenda_cd] DATETIME,
    [QtdeParcelasRec_cd] SMALLINT,
    [ValMinimoRecebimento_cd] NUMERIC(18,2),
    [InadimplenciaInicial_cd] SMALLINT,
    [InadimplenciaFinal_cd] SMALLINT,
    [TipoFaixa_cd] TINYINT,
    [PontuaSemAntecipacao_cd] BIT,
    [PontuaAtrasadas_cd] BIT,
    [PorcentagemDesconto_cd] NUMERIC(18,6),
    [DescontarQualParcela_cd] SMALLINT,
    [VencimentoParcelaInicio_cd] DATETIME,
    [VencimentoParcelaFim_cd] DATETIME,
    [DiasDeAdimplenciaInicio_cd] SMALLINT,
    [DiasDeAdimplenciaFim_cd] SMALLINT,
    [AdimplenciaSoEmParcDaCampanha_cd] TINYINT,
    [QtdParcInadimplenteInicio_cd] SMALLINT,
    [QtdParcInadimplenteFim_cd] SMALLINT,
    [InadimplenciaSoEmParcDaCampanha_cd] TINYINT,
    [PendAprov_cd] TINYINT,
    PRIMARY KEY ([Num_cd])
);
CREATE TABLE [CapRHContratoTrabalho] (
    [NumCapRH_CapRhCT] INT,
    [TpAdmissao_CapRhCT] TINYINT,
    [IndAdmissao_CapRhCT] TINYINT,
    [NatAtividade_CapRhCT] TINYINT,
    [DtTerminoContrato_CapRhCT] DATETIME,
    [TrabTemporario_CapRhCT] BIT,
    [MotivoContratacao_CapRhCT] INT,
    [CpfSubstituido_CapRhCT] VARCHAR(11),
    [UsrAlt_CapRhCT] VARCHAR(8),
    [DataAlt_CapRhCT] DATETIME,
    [TipoRegPrev_CapRhCT] TINYINT,
    [TipoRegTrab_CapRhCT] TINYINT,
    [CotaDeficiencia_CapRhCT] BIT,
    [JustificativaContratacao_CapRhCT] VARCHAR(999),
    [DescSalarioVariavel_CapRhCT] VARCHAR(999),
    [EmpEduc_CapRhCT] SMALLINT,
    [NumEntEduc_CapRhCT] INT,
    [MtvDesligTSV_CapRhCT] VARCHAR(2),
    [ClauAsseg_CapRhCT] TINYINT,
    [TmpParc_CapRhCT] TINYINT,
    [JustificativaProrrogacao_CapRhCT] VARCHAR(999),
    [ObjetoDeterminante_CapRhCT] VARCHAR(255),
    [NrProcTrab_CapRhCT] VARCHAR(20),
    [MatriculaTSVE_CapRhCT] BIT,
    [CodPesEntQualificadora_CapRhCT] INT,
    [CodPesEstAtivPratica_CapRhCT] INT,
    PRIMARY KEY ([NumCapRH_CapRhCT])
);
CREATE TABLE [CapacitacaoRH] (
    [Num_CapRH] INT,
    [CodPes_CapRH] INT,
    [DtAdimissao_CapRH] DATETIME,
    [DtDemissao_CapRH] DATETIME,
    [MotivoDemi_CapRH] VARCHAR(255),
    [Curr_CapRH] VARCHAR(255),
    [Anexos_CapRH] TINYINT,
    [PorcAdiant_CapRH] NUMERIC(18,6),
    [Adiant_CapRH] TINYINT,
    [Empresa_CapRH] SMALLINT,
    [Obra_CapRH] VARCHAR(5),
    [CodSitR_CapRH] VARCHAR(2),
    [CodCTrab_CapRH] VARCHAR(2),
    [CodSitF_CapRH] VARCHAR(2),
    [CodPesSind_CapRh] INT,
    [CodRes_CapRh] VARCHAR(2),
    [CodVinc_CapRh] VARCHAR(2),
    [CodMov_CapRh] TINYINT,
    [CodCargo_CapRh] VARCHAR(5),
    [NumFunc_CapRh] INT,
    [MatFunc_CapRh] VARCHAR(30),
    [PisPasep_CapRh] VARCHAR(12),
    [SerieCT_CapRh] VARCHAR(5),
    [NacaoCT_CapRh] VARCHAR(5),
    [UfCt_CapRh] VARCHAR(5),
    [ContSindical_CapRh] TINYINT,
    [ContSindicalMes_CapRh] TINYINT,
    [ContInss_CapRh] TINYINT,
    [OptFGTS_CapRh] TINYINT,
    [DataOpcFgts_CapRh] DATETIME,
    [DataRetFgts_CapRh] DATETIME,
    [TipoSal_CapRh] TINYINT,
    [HoraTrab_CapRh] SMALLINT,
    [DataRescisao_CapRh] DATETIME,
    [AdicAdiant_CapRh] NUMERIC(18,6),
    [FeriasVenc_CapRh] TINYINT,
    [DepIrrf_CapRh] SMALLINT,
    [DepSalFam_CapRh] SMALLINT,
    [HoraTrabSem_CapRh] SMALLINT,
    [BaseInss_Caprh] NUMERIC(18,6),
    [RecInss_CapRh] NUMERIC(18,6),
    [BaseIrrf_CapRh] NUMERIC(18,6),
    [RecIrrf_CapRh] NUMERIC(18,6),
    [VerbaFixa_CapRh] TINYINT,
    [Dependente_CapRh] TINYINT,
    [ArredAnt_CapRh] NUMERIC(18,6),
    [NumCartao_CapRh] VARCHAR(5),
    [PorcAlim_CapRh] NUMERIC(8,5),
    [CartaoPonto_CapRh] TINYINT,
    [ValFgtsAc_CapRh] NUMERIC(18,6),
    [TxConvencao_CapRh] TINYINT,
    [ValDecTercAc_CapRh] NUMERIC(18,6),
    [ValSaldoDev_CapRh] NUMERIC(18,6),
    [QtdeFerias_CapRh] TINYINT,
    [NumCracha_CapRh] VARCHAR(10),
    [DataFerias_CapRh] DATETIME,
    [ValeRef_CapRh] TINYINT,
    [DataRetLic_CapRh] DATETIME,
    [SegVida_CapRh] TINYINT,
    [ValeTransp_CapRh] TINYINT,
    [LivroReg_CapRh] VARCHAR(6),
    [FolhaReg_CapRh] VARCHAR(4),
    [CartTrab_CapRh] VARCHAR(8),
    [DataAfastCorr_CapRh] DATETIME,
    [DvSerieCt_CapRh] VARCHAR(1),
    [NomeAbrev_CapRh] VARCHAR(30),
    [MatInss_CapRh] VARCHAR(12),
    [Substituicao_CapRh] TINYINT,
    [NumHor_CapRH] INT,
    [Foto_CapRH] TINYINT,
    [AtInat_CapRH] TINYINT,
    [Funcionario_CapRH] TINYINT,
    [DiasContratoExp_CapRH] SMALLINT,
    [DiasContratoExpProrr_CapRH] SMALLINT,
    [Estagiario_CapRH] BIT,
    [ContConfederativa_CapRh] TINYINT,
    [ContAssociativa_CapRh] TINYINT,
    [PorcAlimFGTSRes_CapRh] NUMERIC(8,6),
    [TipoContrato_CapRh] TINYINT,
    [CodDep_CapRh] VARCHAR(5),
    [CodMovRes_CapRH] TINYINT,
    [DataAlt_CapRh] DATETIME,
    [UsrAlt_CapRh] VARCHAR(8),
    [EmpresaProc_CapRh] SMALLINT,
    [ObraProc_CapRh] VARCHAR(5),
    [TipoEmissao_CapRH] VARCHAR(20),
    [DataEmissaoCT_CapRH] DATETIME,
    [OcorrenciaSefip_CapRH] VARCHAR(2),
    [MotivoEstabilidade_CapRh] VARCHAR(150),
    [DataTermEstab_CapRh] DATETIME,
    [NumEndBeneficio_CapRh] SMALLINT,
    [MatriculaBeneficio_CapRh] VARCHAR(15),
    [RegimeJornada_CapRh] TINYINT,
    [NumHorTr_CapRh] INT,
    [FeriasColetivas_CapRh] BIT,
    [EmpAdmissao_CapRH] SMALLINT,
    [ObraAdmissao_CapRH] VARCHAR(5),
    [BancoHora_CapRh] TINYINT,
    [ContabilizaPagadora_CapRh] BIT,
    [IndicaCalculoIRRF_CapRh] TINYINT,
    PRIMARY KEY ([Num_CapRH])
);
CREATE TABLE [ConfigCobrancaAuto] (
    [Num_cca] INT IDENTITY(1,1),
    [Descr_cca] VARCHAR(100),
    [GerarParcelasDeVendas_cca] BIT,
    [GerarParcelasDeTransFin_cca] BIT,
    [ExecutarTodoDia_cca] TINYINT,
    [ValorMinimoBoleto_cca] NUMERIC(18,2),
    [QtdeMesesVencBoleto_cca] SMALLINT,
    [QtdeMesesGeracaoBoleto_cca] SMALLINT,
    [GerarBoletosAgrupados_cca] BIT,
    [AgruparBoletosContratosDiferentes_cca] BIT,
    [DesconsiderarLinksDasVendas_cca] BIT,
    [EnviarBoletosPorEmail_cca] BIT,
    [ImprimirPersonDoProdNaMsgBoleto_cca] BIT,
    [BoletoComReciboSacadoDetalhado_cca] BIT,
    [BoletoComReciboSacadoDetalhadoShop_cca] BIT,
    [EmailRemetente_cca] VARCHAR(150),
    [NaoGerarBoletosDadosIncomp_cca] BIT,
    [AcrescentarResiduo_cca] BIT,
    [DataCalculoIgualProrrogacao_cca] BIT,
    [SomenteParcCorrecaoProRata_cca] BIT,
    [NaoIncluirParcStatusEmBanco_cca] BIT,
    [ExcluirBoletosExpirados_cca] BIT,
    [UtilizarFiltrosGeracaoCarne_cca] BIT,
    [QtdeMesesGeracaoBoletoFiltro_cca] SMALLINT,
    [NaoInserirVendasComParcAtrasoFiltro_cca] BIT,
    [DiasCarenciaParcEmAtrasoFiltro_cca] SMALLINT,
    [NaoBuscarParcAposViradaFiltro_cca] BIT,
    [DataCad_cca] DATETIME,
    [UsrCad_cca] VARCHAR(8),
    [AtInat_cca] TINYINT,
    [UtilizarPadraoCobrancaDaObra_cca] BIT,
    [UtilizarPadraoCobrancaAvulsoDaObra_cca] BIT,
    [ExecutarRecorrente_cca] BIT,
    [QtdeDiasVendasCriadas_cca] SMALLINT,
    [NaoUtilizaRegistroOnline] BIT,
    [Antecipado_cca] BIT,
    [ValidarTermo_cca] BIT,
    [SoAgrupaVendaVinc_cca] BIT,
    PRIMARY KEY ([Num_cca])
);
CREATE TABLE [ConfigCadObrigatorio] (
    [Processo_Obrig] SMALLINT,
    [Tabela_Obrig] VARCHAR(100),
    [Descricao_Obrig] VARCHAR(150),
    [Extensao_Obrig] VARCHAR(20),
    [UsrAlt_Obrig] VARCHAR(8),
    [DataAlt_Obrig] DATETIME,
    [Anexos_Obrig] TINYINT,
    PRIMARY KEY ([Processo_Obrig], [Tabela_Obrig])
);
CREATE TABLE [ConfigEmpresas] (
    [CodEmp_cfg] SMALLINT,
    [Tipo_cfg] TINYINT,
    [CodTipo_cfg] SMALLINT,
    [Configuracao_cfg] VARCHAR(50),
    [Valor_cfg] VARCHAR(3000),
    PRIMARY KEY ([CodEmp_cfg], [CodTipo_cfg], [Configuracao_cfg], [Tipo_cfg])
);
CREATE TABLE [ConfigSPEDPisCofins] (
    [Num_cspc] INT,
    [Descricao_cspc] VARCHAR(255),
    [EmpresaEscr_cspc] SMALLINT,
    [Tributacao_cspc] TINYINT,
    [Escrituracao_cspc] TINYINT,
    [BuscarReceita_cspc] TINYINT,
    [AtividadePreponderante_cspc] TINYINT,
    [IncidenciaTributaria_cspc] TINYINT,
    [IndicadorSituacao_cspc] TINYINT,
    [ApropriacaoCreditos_cspc] TINYINT,
    [NaturezaJuridica_cspc] VARCHAR(2),
    [TipoContribuicao_cspc] TINYINT,
    [PossuiParceiro_cspc] BIT,
    [ParticipaReceita_cspc] BIT,
    [ParticipaDespesa_cspc] BIT,
    [PorcParceria_cspc] NUMERIC(18,15),
    [GerarReceitaFutura_cspc] BIT,
    [ApuracaoReceitaBruta_cspc] TINYINT,
    [CodigoReceita_cspc] VARCHAR(6),
    [AtivoInat_cspc] TINYINT,
    [DataCad_cspc] DATETIME,
    [UsrCad_cspc] VARCHAR(8),
    [Anexos_cspc] TINYINT,
    [PeriodoApuracao_cspc] TINYINT,
    [PercentualCisao_cspc] NUMERIC(18,15),
    [DataSituacaoEspecial_cspc] DATETIME,
    [EstimativaLucroRealAnual_cspc] VARCHAR(12),
    [PorcAliqIRPJ_cspc] NUMERIC(18,15),
    [PorcAliqCSLL_cspc] NUMERIC(18,15),
    [ValLimiteAdicIRPJ_cspc] NUMERIC(18,6),
    [PorcAliqAdicIRPJ_cspc] NUMERIC(18,15),
    [CodigoCmf_cspc] VARCHAR(5),
    [Padrao_cspc] BIT,
    [CapIRRFRetido_cspc] VARCHAR(30),
    [CapIRPJTotal_cspc] VARCHAR(30),
    [CapIRPJCredito_cspc] VARCHAR(30),
    [CapCSLLRetida_cspc] VARCHAR(30),
    [CapCSLLTotal_cspc] VARCHAR(30),
    [CapCSLLCredito_cspc] VARCHAR(30),
    PRIMARY KEY ([Num_cspc])
);
CREATE TABLE [ConfigVendasGrupoDeEmpresa] (
    [CodGrpEmp_cvge] VARCHAR(30),
    [ReservarComProposta_cvge] TINYINT,
    [ConfirmarReservaAluguelComTaxa_cvge] TINYINT,
    [UmaPropostaPorUnidade_cvge] TINYINT,
    [VendaEstruturaComissao_cvge] TINYINT,
    [AlterarComissaoDuranteLanc_cvge] TINYINT,
    [ReceberParcialParcelaOrigem_cvge] TINYINT,
    [MntParcelaEmBanco_cvge] TINYINT,
    [NaoReenviarParcelasEmBanco_cvge] TINYINT,
    [DiasExpiracaoBoletoProposta_cvge] SMALLINT,
    [NaoMostarParcelaEmBanco_cvge] TINYINT,
    [EditarDescontoBoletoAvulso_cvge] TINYINT,
    [BoletoSomenteComIdxLancado_cvge] TINYINT,
    [ExcluirBoletoAoGerarNovo_cvge] TINYINT,
    [DiasExpiracaoBoletoVenda_cvge] SMALLINT,
    [TaxaDeBoleto_cvge] NUMERIC(18,6),
    [MesAposCorrecaoResiduo_cvge] TINYINT,
    [StatusPersonCancelaVenda_cvge] INT,
    [OcultarPrecoExtrato_cvge] TINYINT,
    [OcultarTotalExtrato_cvge] TINYINT,
    [OcultarContratoExtrato_cvge] TINYINT,
    [FreqPadraoVendaRapida_cvge] VARCHAR(5),
    [MesesAlterarRespTributos_cvge] TINYINT,
    [AlcadaAprovRenegociacao_cvge] TINYINT,
    [NumeroParcelaManutencao_cvge] TINYINT,
    [NaoUtilizarAprovacaoMntVendas_cvge] TINYINT,
    [PermitirBoletoRenegociadoWeb_cvge] TINYINT,
    [DescMoraAlteracaoVencBol_cvge] TINYINT,
    [PorcentDescMulta_cvge] NUMERIC(18,6),
    [PorcentDescJuros_cvge] NUMERIC(18,6),
    [DiasParaDescAposVencimento_cvge] SMALLINT,
    [DiasCarenciaDescBoletoAvulso_cvge] SMALLINT,
    [ControlarDiasCarenciaDesconto_cvge] TINYINT,
    [NumCampanhaDesconto_cvge] INT,
    PRIMARY KEY ([CodGrpEmp_cvge])
);
CREATE TABLE [ContasPagas] (
    [NumProc_Pag] INT,
    [Empresa_pag] SMALLINT,
    [NumParc_Pag] SMALLINT,
    [ObraProc_Pag] VARCHAR(5),
    [BancoProc_Pag] SMALLINT,
    [NumChq_Pag] VARCHAR(15),
    [Cap_Pag] VARCHAR(30),
    [CodForn_Pag] INT,
    [Conta_Pag] VARCHAR(20),
    [User_Pag] VARCHAR(8),
    [DataProc_Pag] DATETIME,
    [TipoProc_Pag] TINYINT,
    [DataEmissao_Pag] DATETIME,
    [ValorProc_Pag] NUMERIC(18,6),
    [ProvisaoProc_Pag] TINYINT,
    [DocFiscal_Pag] NUMERIC(18,6),
    [Status_Pag] TINYINT,
    [PrioProc_Pag] TINYINT,
    [UsrConfDt_Pag] VARCHAR(8),
    [UsrConfVl_Pag] VARCHAR(8),
    [UsrConfQdade_Pag] VARCHAR(8),
    [ConfProc_Pag] VARCHAR(5),
    [TipoChq_Pag] VARCHAR(20),
    [ChqNome_Pag] VARCHAR(150),
    [AcrescParc_Pag] NUMERIC(18,6),
    [DescParc_Pag] NUMERIC(18,6),
    [IntExt_Pag] VARCHAR(1),
    [ObrFiscal_Pag] VARCHAR(5),
    [DataConfDt_Pag] DATETIME,
    [DataConfVl_Pag] DATETIME,
    [DataConfQdade_Pag] DATETIME,
    [ObsPag_Pag] VARCHAR(400),
    [ObsEntreg_Pag] VARCHAR(400),
    [DtDocFisc_Pag] DATETIME,
    [NumFiscal_Pag] VARCHAR(20),
    [NumCot_Pag] INT,
    [EndEntr_Pag] VARCHAR(150),
    [Endpag_Pag] VARCHAR(150),
    [CodMed_Pag] INT,
    [Contrato_Pag] INT,
    [EmpPaga_Pag] INT,
    [EmpFatura_Pag] INT,
    [OrdemCompra_Pag] INT,
    [CategProc_Pag] VARCHAR(5),
    [HistLanc_Pag] VARCHAR(500),
    [CategMovFin_Pag] VARCHAR(5),
    [Anexos_pag] TINYINT,
    [NumEnt_Pag] INT,
    [DataVencParc_Pag] DATETIME,
    [HistLancPago_Pag] VARCHAR(500),
    [AutenticaPgtoElet_Pag] VARCHAR(100),
    [TipoPagParc_pag] VARCHAR(15),
    [StatusBoleto_pag] TINYINT,
    [CodigoBarra_pag] VARCHAR(54),
    [NossoNumero_pag] VARCHAR(30),
    [DataPag_pag] DATETIME,
    [ConvenioConta_pag] VARCHAR(25),
    [DataAprovEmissao_pag] DATETIME,
    [UsrAprovEmissao_pag] VARCHAR(8),
    [DataInicioCorrecao_Pag] DATETIME,
    [IndiceReajuste_pag] VARCHAR(5),
    [EnviadoComoRiscoSacado_pag] BIT,
    [CodPesNovoBeneficiario_pag] INT,
    [PixCopiaCola_pag] VARCHAR(256),
    [PixTxid_pag] VARCHAR(36),
    PRIMARY KEY ([BancoProc_Pag], [Cap_Pag], [Empresa_pag], [NumChq_Pag], [NumParc_Pag], [NumProc_Pag], [ObraProc_Pag])
);
CREATE TABLE [ContasReceber] (
    [NumParc_Prc] INT,
    [Tipo_Prc] VARCHAR(3),
    [NumParcGer_Prc] INT,
    [Empresa_prc] SMALLINT,
    [Obra_Prc] VARCHAR(5),
    [NumVend_prc] INT,
    [Data_Prc] DATETIME,
    [Valor_Prc] NUMERIC(18,6),
    [Status_Prc] TINYINT,
    [EmBanco_Prc] TINYINT,
    [Origem_Prc] INT,
    [Cliente_Prc] INT,
    [DataPror_Prc] DATETIME,
    [JurosParc_Prc] NUMERIC(18,15),
    [ComoParc_Prc] VARCHAR(5),
    [IdxReaj_Prc] VARCHAR(5),
    [AmortParc_Prc] TINYINT,
    [BegEndParc_Prc] TINYINT,
    [DtIdxParc_Prc] DATETIME,
    [DtJurParc_Prc] DATETIME,
    [Cap_Prc] VARCHAR(30),
    [TotParc_Prc] SMALLINT,
    [DtParc_Prc] DATETIME,
    [ValorResiduo_Prc] NUMERIC(18,6),
    [GrupoIdx_Prc] SMALLINT,
    [GrupoParc_Prc] SMALLINT,
    [StatusCbr_Prc] VARCHAR(255),
    [CapCorrecaoAtr_Prc] VARCHAR(30),
    [CapJuros_Prc] VARCHAR(30),
    [CapCorrecao_Prc] VARCHAR(30),
    [CapMulta_Prc] VARCHAR(30),
    [CapJurosAtr_Prc] VARCHAR(30),
    [CapAcrescimo_Prc] VARCHAR(30),
    [CapDesconto_Prc] VARCHAR(30),
    [Anexos_Prc] TINYINT,
    [CapDescontoAntec_Prc] VARCHAR(30),
    [CapTaxaBol_prc] VARCHAR(30),
    [ValorTaxaBol_prc] NUMERIC(18,6),
    [NumCtp_prc] INT,
    [OrigemCusta_prc] TINYINT,
    [CobrarMulta_prc] TINYINT,
    [CobrarJurosAtr_prc] TINYINT,
    [CobrarTxAdm_prc] TINYINT,
    [CobrarImposto_prc] TINYINT,
    [CobrarCorrecao_prc] TINYINT,
    [CobrarCPMF_prc] TINYINT,
    [RepassarLocador_prc] TINYINT,
    [ValDescontoCusta_prc] NUMERIC(18,6),
    [CapDescontoCusta_prc] VARCHAR(30),
    [ValDescontoImposto_prc] NUMERIC(18,6),
    [TotParcGrupo_prc] SMALLINT,
    [DataCad_Prc] DATETIME,
    [DtJurosComJuros_Prc] TINYINT,
    [Obs_Prc] VARCHAR(4000),
    [DataIniPeriodoAluguel_prc] DATETIME,
    [CapRepasse_Prc] VARCHAR(30),
    [NumeroBanco_prc] SMALLINT,
    [ContaBanco_prc] VARCHAR(20),
    [NumPcb_prc] INT,
    [DataSegJuros_prc] DATETIME,
    [PorcSegJuros_prc] NUMERIC(18,15),
    [CarenciaAtraso_prc] SMALLINT,
    [CarenciaAtrasoCorrecao_prc] SMALLINT,
    [CobrarJurosProRata_prc] SMALLINT,
    [TipoSeguro_prc] TINYINT,
    [CobrarJurosProRataPrimeiroMes_prc] BIT,
    [CapDescontoCondicional_prc] VARCHAR(30),
    [NumMdrPreferencial_prc] INT,
    PRIMARY KEY ([Empresa_prc], [NumParcGer_Prc], [NumParc_Prc], [NumVend_prc], [Obra_Prc], [Tipo_Prc])
);
CREATE TABLE [ContasReceberHist] (
    [NumVhist_prc] INT,
    [NumParc_Prc] INT,
    [Tipo_Prc] VARCHAR(3),
    [NumParcGer_Prc] INT,
    [Empresa_prc] SMALLINT,
    [Obra_Prc] VARCHAR(5),
    [NumVend_prc] INT,
    [Data_Prc] DATETIME,
    [Valor_Prc] NUMERIC(18,6),
    [Status_Prc] TINYINT,
    [EmBanco_Prc] TINYINT,
    [Origem_Prc] INT,
    [Cliente_Prc] INT,
    [DataPror_Prc] DATETIME,
    [JurosParc_Prc] NUMERIC(18,15),
    [ComoParc_Prc] VARCHAR(5),
    [IdxReaj_Prc] VARCHAR(5),
    [AmortParc_Prc] TINYINT,
    [BegEndParc_Prc] TINYINT,
    [DtIdxParc_Prc] DATETIME,
    [DtJurParc_Prc] DATETIME,
    [Cap_Prc] VARCHAR(30),
    [TotParc_Prc] SMALLINT,
    [DtParc_Prc] DATETIME,
    [ValorResiduo_Prc] NUMERIC(18,6),
    [GrupoIdx_Prc] SMALLINT,
    [GrupoParc_Prc] SMALLINT,
    [StatusCbr_Prc] VARCHAR(255),
    [CapCorrecaoAtr_Prc] VARCHAR(30),
    [CapJuros_Prc] VARCHAR(30),
    [CapCorrecao_Prc] VARCHAR(30),
    [CapMulta_Prc] VARCHAR(30),
    [CapJurosAtr_Prc] VARCHAR(30),
    [CapAcrescimo_Prc] VARCHAR(30),
    [CapDesconto_Prc] VARCHAR(30),
    [Anexos_Prc] TINYINT,
    [CapDescontoAntec_Prc] VARCHAR(30),
    [CapTaxaBol_prc] VARCHAR(30),
    [ValorTaxaBol_prc] NUMERIC(18,6),
    [NumCtp_prc] INT,
    [OrigemCusta_prc] TINYINT,
    [CobrarMulta_prc] TINYINT,
    [CobrarJurosAtr_prc] TINYINT,
    [CobrarTxAdm_prc] TINYINT,
    [CobrarImposto_prc] TINYINT,
    [CobrarCorrecao_prc] TINYINT,
    [CobrarCPMF_prc] TINYINT,
    [RepassarLocador_prc] TINYINT,
    [ValDescontoCusta_prc] NUMERIC(18,6),
    [CapDescontoCusta_prc] VARCHAR(30),
    [ValDescontoImposto_prc] NUMERIC(18,6),
    [TotParcGrupo_prc] SMALLINT,
    [DataCad_Prc] DATETIME,
    [DtJurosComJuros_Prc] TINYINT,
    [Obs_Prc] VARCHAR(4000),
    [DataIniPeriodoAluguel_prc] DATETIME,
    [CapRepasse_Prc] VARCHAR(30),
    [NumeroBanco_prc] SMALLINT,
    [ContaBanco_prc] VARCHAR(20),
    [NumPcb_prc] INT,
    [DataSegJuros_prc] DATETIME,
    [PorcSegJuros_prc] NUMERIC(18,15),
    [CarenciaAtraso_prc] SMALLINT,
    [CarenciaAtrasoCorrecao_prc] SMALLINT,
    [CobrarJurosProRata_prc] SMALLINT,
    [TipoSeguro_prc] TINYINT,
    [CobrarJurosProRataPrimeiroMes_prc] BIT,
    [CapDescontoCondicional_prc] VARCHAR(30),
    [Renegociada_prc] BIT,
    [NumMdrPreferencial_prc] INT,
    PRIMARY KEY ([Empresa_prc], [NumParcGer_Prc], [NumParc_Prc], [NumVend_prc], [NumVhist_prc], [Obra_Prc], [Tipo_Prc])
);
CREATE TABLE [ContratoVenda] (
    [Empresa_conv] SMALLINT,
    [Obra_conv] VARCHAR(5),
    [NumContrato_conv] INT,
    [UsrCad_conv] VARCHAR(8),
    [CodCli_conv] INT,
    [DataCad_conv] DATETIME,
    [DataInicio_conv] DATETIME,
    [DataFim_conv] DATETIME,
    [CodTipoCon_conv] VARCHAR(5),
    [CodTipoEst_conv] VARCHAR(5),
    [Anexos_conv] TINYINT,
    [Status_conv] TINYINT,
    [Objeto_conv] VARCHAR(500),
    [Obs_conv] VARCHAR(500),
    [EnderEntrega_conv] VARCHAR(50),
    [SetorEntrega_conv] VARCHAR(20),
    [CidadeEntrega_conv] VARCHAR(20),
    [UfEntrega_conv] VARCHAR(5),
    [CepEntrega_conv] VARCHAR(8),
    [ReferEntrega_conv] VARCHAR(80),
    [Situacao_conv] TINYINT,
    [DataAssinatura_conv] DATETIME,
    [DataVencimento_conv] DATETIME,
    [DataIniObra_conv] DATETIME,
    [DataPrestConta_conv] DATETIME,
    [PrazoProrrog_conv] SMALLINT,
    [NumCm_conv] INT,
    [NumContrOrgao_conv] VARCHAR(50),
    [CodPesProp_Conv] INT,
    [StatusPrestConta_conv] TINYINT,
    [AdmCarteira_conv] BIT,
    [OcultarCustasAdm_conv] BIT,
    [NumPcb_conv] INT,
    [CategMovFin_conv] VARCHAR(5),
    [DataIniMed_conv] DATETIME,
    [NumMed_conv] SMALLINT,
    [NumParc_conv] SMALLINT,
    [FreqMed_conv] VARCHAR(5),
    [FreqParc_conv] VARCHAR(5),
    [FreqPrimeiraParc_conv] VARCHAR(5),
    [UtilizarCodServicoFiscal_conv] TINYINT,
    [MunicipioPorAcomp_conv] TINYINT,
    PRIMARY KEY ([Empresa_conv], [NumContrato_conv], [Obra_conv])
);
CREATE TABLE [ContratoVendaHist] (
    [Empresa_conv] SMALLINT,
    [Obra_conv] VARCHAR(5),
    [NumContrato_conv] INT,
    [NumHist_conv] INT,
    [UsrCad_conv] VARCHAR(8),
    [CodCli_conv] INT,
    [DataCad_conv] DATETIME,
    [DataInicio_conv] DATETIME,
    [DataFim_conv] DATETIME,
    [CodTipoCon_conv] VARCHAR(5),
    [CodTipoEst_conv] VARCHAR(5),
    [Anexos_conv] TINYINT,
    [Status_conv] TINYINT,
    [Objeto_conv] VARCHAR(500),
    [Obs_conv] VARCHAR(500),
    [EnderEntrega_conv] VARCHAR(50),
    [SetorEntrega_conv] VARCHAR(20),
    [CidadeEntrega_conv] VARCHAR(20),
    [UfEntrega_conv] VARCHAR(5),
    [CepEntrega_conv] VARCHAR(8),
    [ReferEntrega_conv] VARCHAR(80),
    [Situacao_conv] TINYINT,
    [DataAssinatura_conv] DATETIME,
    [DataVencimento_conv] DATETIME,
    [DataIniObra_conv] DATETIME,
    [DataPrestConta_conv] DATETIME,
    [PrazoProrrog_conv] SMALLINT,
    [NumCm_conv] INT,
    [NumContrOrgao_conv] VARCHAR(50),
    [CodPesProp_Conv] INT,
    [StatusPrestConta_conv] TINYINT,
    [AdmCarteira_conv] BIT,
    [OcultarCustasAdm_conv] BIT,
    [UtilizarCodServicoFiscal_conv] TINYINT,
    [MunicipioPorAcomp_conv] TINYINT,
    PRIMARY KEY ([Empresa_conv], [NumContrato_conv], [NumHist_conv], [Obra_conv])
);
CREATE TABLE [Contratos] (
    [Empresa_cont] SMALLINT,
    [Cod_cont] INT,
    [Obra_cont] VARCHAR(5),
    [CodPes_cont] INT,
    [Objeto_cont] VARCHAR(150),
    [DtCriacao_cont] DATETIME,
    [DtInicio_cont] DATETIME,
    [DtFim_cont] DATETIME,
    [Quem_cont] VARCHAR(8),
    [Situacao_cont] TINYINT,
    [Tipo_Cont] VARCHAR(5),
    [Estagio_Cont] VARCHAR(5),
    [Obs_cont] NTEXT,
    [Status_cont] TINYINT,
    [CondPag_cont] VARCHAR(1000),
    [EndPag_cont] VARCHAR(150),
    [CondEnt_cont] VARCHAR(1000),
    [TipoPgto_cont] TINYINT,
    [TipoEndPag_cont] TINYINT,
    [Anexos_Cont] TINYINT,
    [Controle_cont] TINYINT,
    [TipoCont_cont] TINYINT,
    [EmpPaga_cont] INT,
    [EmpFatura_cont] INT,
    [TipoServMat_Cont] SMALLINT,
    [CasaDecQtde_Cont] TINYINT,
    [CasaDecPreco_Cont] TINYINT,
    [MotivoAlter_cont] VARCHAR(200),
    [CarenciaBloqueioPrazo_cont] INT,
    [Banco_cont] SMALLINT,
    [Conta_cont] VARCHAR(20),
    [CategMovFin_cont] VARCHAR(5),
    [ContratoAtual_cont] BIT,
    [AdiantParcial_cont] BIT,
    [NaoControlarEstAdiant_cont] BIT,
    [TipoValorLimiteAdiant_cont] BIT,
    [ValorLimiteAdiant_cont] NUMERIC(18,6),
    PRIMARY KEY ([Cod_cont], [Empresa_cont])
);
CREATE TABLE [ControleComissao] (
    [Empresa_ctrc] SMALLINT,
    [CodPes_ctrc] INT,
    [Obra_ctrc] VARCHAR(5),
    [NumVend_ctrc] INT,
    [NumComissao_ctrc] INT,
    [CodCargo_ctrc] VARCHAR(5),
    [ValComissao_ctrc] NUMERIC(18,6),
    [DataPgto_ctrc] DATETIME,
    [PorcentVenda_ctrc] NUMERIC(18,6),
    [Status_ctrc] TINYINT,
    [GerarProcesso_ctrc] TINYINT,
    [NumProc_ctrc] INT,
    [DataLiberacao_ctrc] DATETIME,
    [UsrPagou_ctrc] VARCHAR(8),
    [UsrCancelou_ctrc] VARCHAR(8),
    [DataCancelou_ctrc] DATETIME,
    [Obs_ctrc] VARCHAR(255),
    [Anexos_ctrc] TINYINT,
    [EmpresaProc_ctrc] SMALLINT,
    [ObraProc_ctrc] VARCHAR(5),
    [DataAcrescimo_ctrc] DATETIME,
    [UsrAcrescimo_ctrc] VARCHAR(8),
    [ValAcrescimo_ctrc] NUMERIC(18,6),
    [DataDesconto_ctrc] DATETIME,
    [UsrDesconto_ctrc] VARCHAR(8),
    [ValDesconto_ctrc] NUMERIC(18,6),
    [PgtoDireto_ctrc] TINYINT,
    [TipoLanc_ctrc] TINYINT,
    [NumRecibo_ctrc] INT,
    [UsrLiberacao_ctrc] VARCHAR(8),
    [EmpresaBanco_ctrc] SMALLINT,
    [NumeroBanco_ctrc] SMALLINT,
    [ContaBanco_ctrc] VARCHAR(20),
    [DataPrevPgto_ctrc] DATETIME,
    [NumParc_ctrc] INT,
    [NumParcGer_ctc] INT,
    [TipoPar_ctc] VARCHAR(3),
    [StatusEscritura_ctc] INT,
    PRIMARY KEY ([CodPes_ctrc], [Empresa_ctrc], [NumComissao_ctrc], [NumVend_ctrc], [Obra_ctrc])
);
CREATE TABLE [ControleComissaoHist] (
    [NumVhist_ctrc] INT,
    [NumComissao_ctrc] INT,
    [Empresa_ctrc] SMALLINT,
    [Obra_ctrc] VARCHAR(5),
    [NumVenda_ctrc] INT,
    [CodPes_ctrc] INT,
    [CodCargo_ctrc] VARCHAR(5),
    [DataPgto_ctrc] DATETIME,
    [PorcentVenda_ctrc] NUMERIC(18,6),
    [Status_ctrc] TINYINT,
    [GerarProcesso_ctrc] TINYINT,
    [NumProc_ctrc] INT,
    [DataLiberacao_ctrc] DATETIME,
    [UsrPagou_ctrc] VARCHAR(8),
    [UsrCancelou_ctrc] VARCHAR(8),
    [DataCancelou_ctrc] DATETIME,
    [Obs_ctrc] VARCHAR(255),
    [Anexos_ctrc] TINYINT,
    [EmpresaProc_ctrc] SMALLINT,
    [ObraProc_ctrc] VARCHAR(5),
    [DataAcrescimo_ctrc] DATETIME,
    [UsrAcrescimo_ctrc] VARCHAR(8),
    [ValAcrescimo_ctrc] NUMERIC(18,6),
    [DataDesconto_ctrc] DATETIME,
    [UsrDesconto_ctrc] VARCHAR(8),
    [ValDesconto_ctrc] NUMERIC(18,6),
    [PgtoDireto_ctrc] TINYINT,
    [TipoLanc_ctrc] TINYINT,
    [NumRecibo_ctrc] INT,
    [UsrLiberacao_ctrc] VARCHAR(8),
    [EmpresaBanco_ctrc] SMALLINT,
    [NumeroBanco_ctrc] SMALLINT,
    [ContaBanco_ctrc] VARCHAR(20),
    [DataPrevPgto_ctrc] DATETIME,
    [NumParc_ctrc] INT,
    [NumParcGer_ctc] INT,
    [TipoPar_ctc] VARCHAR(3),
    [StatusEscritura_ctc] INT,
    [ValComissao_ctrc] NUMERIC(18,6),
    PRIMARY KEY ([CodPes_ctrc], [Empresa_ctrc], [NumComissao_ctrc], [NumVenda_ctrc], [NumVhist_ctrc], [Obra_ctrc])
);
CREATE TABLE [CustasProprietarioDivisaoApuracao] (
    [Num_cpda] INT IDENTITY(1,1),
    [Empresa_cpda] SMALLINT,
    [Obra_cpda] VARCHAR(5),
    [NumVenda_cpda] INT,
    [CodPesProprietario_cpda] INT,
    [DataRecebimento_cpda] DATETIME,
    [ValBaseImpostoTotal_cpda] NUMERIC(18,2),
    [ValImpostoRetidoTotal_cpda] NUMERIC(18,2),
    [EmpresaNf_cpda] SMALLINT,
    [NumNf_cpda] INT,
    [NumRepasseRpp_cpda] INT,
    PRIMARY KEY ([Num_cpda])
);
CREATE TABLE [DadosProcParam] (
    [Empresa_ProcPar] SMALLINT,
    [Obra_ProcPar] VARCHAR(5),
    [NumProc_ProcPar] INT,
    [CasaDecQtde_ProcPar] TINYINT,
    [CasaDecPreco_ProcPar] TINYINT,
    [CodDepartamento_ProcPar] VARCHAR(5),
    [ReterImposto_ProcPar] BIT,
    [TipoImposto_ProcPar] TINYINT,
    [Aliquota_ProcPar] NUMERIC(9,6),
    [DataBaseImposto_ProcPar] DATETIME,
    [Protocolo_ProcPar] INT,
    [Adiantamento_ProcPar] BIT,
    [TipoFolha_ProcPar] TINYINT,
    [PorcJuro_ProcPar] NUMERIC(18,15),
    [PorcMulta_ProcPar] NUMERIC(18,15),
    [TipoJuro_ProcPar] TINYINT,
    [QtdeParcelas_ProcPar] INT,
    [Retroagir_ProcPar] SMALLINT,
    [NumCsf_ProcPar] INT,
    [NumCidPracaPgto_ProcPar] INT,
    [ChaveNFe_ProcPar] VARCHAR(50),
    [StatusNFe_ProcPar] TINYINT,
    [EmpresaProcPaiReemb_ProcPar] SMALLINT,
    [ObraProcPaiReemb_ProcPar] VARCHAR(5),
    [NumProcPaiReemb_ProcPar] INT,
    [ApropDataPgto_procpar] BIT,
    [ObservacaoErro_ProcPar] TEXT,
    [NumCimp_procpar] INT,
    [MedicaoZero_ProcPar] BIT,
    [StatusReemb_ProcPar] TINYINT,
    [Frete_ProcPar] BIT,
    PRIMARY KEY ([Empresa_ProcPar], [NumProc_ProcPar], [Obra_ProcPar])
);
CREATE TABLE [DecimoTerceiro] (
    [NumCapRH_DTer] INT,
    [DataFolha_DTer] DATETIME,
    [Empresa_DTer] SMALLINT,
    [Obra_DTer] VARCHAR(5),
    [ValBruto_DTer] NUMERIC(18,6),
    [ValProvento_DTer] NUMERIC(18,6),
    [ValDesconto_DTer] NUMERIC(18,6),
    [ValLiquido_DTer] NUMERIC(18,6),
    [ValFgts_DTer] NUMERIC(18,6),
    [ValTribFgts_Dter] NUMERIC(18,6),
    [ValTribInss_Dter] NUMERIC(18,6),
    [ValTribIrrf_Dter] NUMERIC(18,6),
    [PorcAliqIrrf_Dter] NUMERIC(8,5),
    [PorcAliqInss_Dter] NUMERIC(8,5),
    [ValDepIrrf_Dter] NUMERIC(18,6),
    [QtdeHExtra_Dter] NUMERIC(18,6),
    [ValRemuneracao_Dter] NUMERIC(18,6),
    [QtdeRemuneracao_Dter] SMALLINT,
    [UsrCad_Dter] VARCHAR(8),
    [DataCad_Dter] DATETIME,
    [NumProc_Dter] INT,
    [LancManual_DTer] BIT,
    [EmpresaProc_Dter] SMALLINT,
    [ObraProc_Dter] VARCHAR(5),
    [DataPgto_Dter] DATETIME,
    [CAP_Dter] VARCHAR(30),
    [DataPrevistaPgto_Dter] DATETIME,
    [ValSalBase_DTer] NUMERIC(18,6),
    [DescontaFaltas_DTer] BIT,
    [CodCargo_DTer] VARCHAR(5),
    [NumFunc_DTer] INT,
    [CodDep_DTer] VARCHAR(5),
    [Reintegrado_DTer] TINYINT,
    [BaseBrutaIRRF_Dter] NUMERIC(15,6),
    [VlrDedIRRFPensao_Dter] NUMERIC(15,6),
    [IndicaCalculoIRRF_Dter] TINYINT,
    PRIMARY KEY ([DataFolha_DTer], [NumCapRH_DTer])
);
CREATE TABLE [EmpFiscal] (
    [Empresa_efisc] SMALLINT,
    [RegTributario_efisc] TINYINT,
    [IdentificadorSCP_efisc] VARCHAR(14),
    [TipoEscrituracao_efisc] TINYINT,
    [BuscaReceitaSPED_efisc] TINYINT,
    [ReceitaValFuturoSPED_efisc] BIT,
    [CodigoArb_efisc] VARCHAR(8),
    [CodigoCMC_efisc] VARCHAR(15),
    [NumApiEntrada_efisc] SMALLINT,
    [NumApiSaida_efisc] SMALLINT,
    [PorcCreditoSimplesNacional_efisc] NUMERIC(18,15),
    [IndObrigatoriedadeECD_efisc] BIT,
    [EnviarEFDReinf_efisc] BIT,
    [DataInicioValidadeReinf_efisc] DATETIME,
    [TipoAmbienteReinf_efisc] TINYINT,
    [ContabilizaPagadora_efisc] BIT,
    [TipoContribuinteICMS_efisc] TINYINT,
    [NumApiEntradaServ_efisc] SMALLINT,
    [NumApiSaidaServ_efisc] SMALLINT,
    [SerieNFSaidaServ_efisc] VARCHAR(5),
    [CriarDocFiscalProcApuracao_efisc] BIT,
    [EspecieDocFiscalProcApuracao_efisc] VARCHAR(2),
    [GerarGuiaTributoApuracao_efisc] BIT,
    [ParcelarPagamentoApuracao_efisc] BIT,
    [QtdeParcelasPgtoApuracao_efisc] INT,
    [ValorMinimoPgtoApuracao_efisc] NUMERIC(18,6),
    [SerieNFEntradaServ_efisc] TEXT,
    [ValorMinimoPgtoRET_efisc] NUMERIC(18,6),
    [CalculoICMSDesonerado_efisc] TINYINT,
    PRIMARY KEY ([Empresa_efisc])
);
CREATE TABLE [EmpRH] (
    [Empresa_erh] SMALLINT,
    [NatEst_erh] VARCHAR(10),
    [AtvEco_erh] VARCHAR(10),
    [CnaeFisc_erh] VARCHAR(10),
    [CodGPS_erh] VARCHAR(10),
    [CodFPAS_erh] VARCHAR(10),
    [CodTerc_erh] VARCHAR(10),
    [CodFGTS_erh] VARCHAR(10),
    [DtEncAtv_erh] DATETIME,
    [PorcFGTS_erh] NUMERIC(18,5),
    [PorcEmp_erh] NUMERIC(18,5),
    [PorcSEBRAE_erh] NUMERIC(18,5),
    [PorcFAEREA_erh] NUMERIC(18,5),
    [PorcDPC_erh] NUMERIC(18,5),
    [PorcINCRA_erh] NUMERIC(18,5),
    [PorcSESI_erh] NUMERIC(18,5),
    [PorcSESC_erh] NUMERIC(18,5),
    [PorcSEST_erh] NUMERIC(18,5),
    [PorcSENAR_erh] NUMERIC(18,5),
    [PorcSENAI_erh] NUMERIC(18,5),
    [PorcSENAC_erh] NUMERIC(18,5),
    [PorcSENAT_erh] NUMERIC(18,5),
    [PorcEDUC_erh] NUMERIC(18,5),
    [PorcSESCOOP_erh] NUMERIC(18,5),
    [PartcPAT_erh] TINYINT,
    [NumeroBancoFGTS_erh] SMALLINT,
    [ContaBancoFGTS_erh] VARCHAR(20),
    [BancoFGTS_erh] SMALLINT,
    [AgenciaFGTS_erh] VARCHAR(10),
    [PorcOutros_erh] NUMERIC(8,5),
    [PisPasep_erh] TINYINT,
    [PorteEmp_erh] TINYINT,
    [CodPesResp_erh] INT,
    [CodPesDir_erh] INT,
    [PorcTerc_erh] NUMERIC(8,5),
    [PorcSAT_erh] NUMERIC(8,5),
    [CodEmpRE_erh] VARCHAR(6),
    [CodEmpSeqRE_erh] VARCHAR(9),
    [MesComercial_erh] TINYINT,
    [PorcINSSEmp_erh] NUMERIC(8,5),
    [MatINSS_erh] VARCHAR(15),
    [PorcMultaFGTS_erh] NUMERIC(8,5),
    [CodNatJur_erh] VARCHAR(8),
    [CodAtvEco_erh] VARCHAR(8),
    [EmpresaMatriz_erh] SMALLINT,
    [Tipo_erh] TINYINT,
    [TipoContabil_erh] TINYINT,
    [NomeAgFGTS_erh] VARCHAR(50),
    [NumEndFGTS_erh] VARCHAR(20),
    [NumBrrFGTS_erh] INT,
    [NumLogrFGTS_erh] INT,
    [NatDeclarante_erh] INT,
    [CodPesRespFolha_erh] INT,
    [CentralizarFGTS_erh] BIT,
    [DataMesFolha_erh] DATETIME,
    [DataUltMes_erh] DATETIME,
    [UsrAprovMesFolha_erh] VARCHAR(8),
    [DataAprovMesFolha_erh] DATETIME,
    [PorcFAP_erh] NUMERIC(18,6),
    [NumProcFAP_erh] INT,
    [NumProcRAT_erh] INT,
    [CodTercsSusp_erh] VARCHAR(10),
    [IndContribuicao_erh] INT,
    [TipoLotacaoTrib_erh] VARCHAR(2),
    [DtProducaoeSocial_erh] DATETIME,
    [EnviarESocial_erh] BIT,
    [TipoAmbienteES_erh] TINYINT,
    [DataInicio_erh] DATETIME,
    [PorcContribSocialFGTS_erh] NUMERIC(8,5),
    PRIMARY KEY ([Empresa_erh])
);
CREATE TABLE [EmpresaESocial] (
    [Empresa_empes] SMALLINT,
    [CodSoftwareHouse_empes] INT,
    [CodClasTributaria_empes] VARCHAR(20),
    [TipoClasTributaria_empes] SMALLINT,
    [IndCooperativa_empes] TINYINT,
    [IndConstrutora_empes] BIT,
    [IndDadosIsencao_empes] BIT,
    [SiglaMinisterio_empes] VARCHAR(8),
    [NumCertificado_empes] VARCHAR(40),
    [DataEmissaoCert_empes] DATETIME,
    [DataVenctoCert_empes] DATETIME,
    [NumProtRenovacao_empes] VARCHAR(40),
    [DataProtRenovacao_empes] DATETIME,
    [DataDOU_empes] DATETIME,
    [NumPagDOU_empes] INT,
    [IndInfoFGTS_empes] BIT,
    [FinanciamentoFGTS_empes] BIT,
    [DebitoAutomatico_empes] BIT,
    [AvisoSMS_empes] BIT,
    [AgendaRecolhimento_empes] BIT,
    [DataAlt_empes] DATETIME,
    [UsrAlt_empes] VARCHAR(8),
    [IndAcordoIsencaoMulta_empes] TINYINT,
    [InfoComplementares_empes] BIT,
    [IndSocioOstensivo_empes] BIT,
    [IndSituacaoEspecial_empes] TINYINT,
    [IndSitucaoPesFis_empes] TINYINT,
    [ProcMenorAprendiz_empes] INT,
    [ProcJudTerceiro_empes] INT,
    [RegistroPonto_empes] TINYINT,
    [IndContratoAprendiz_empes] TINYINT,
    [IndEntidadeEducativa_empes] BIT,
    [IndContDeficiencia_empes] TINYINT,
    [IndTrabalhoTemporario_empes] BIT,
    [NumRegTrabalhoTemporario_empes] VARCHAR(30),
    [NumProcDeficiencia_empes] INT,
    [IndContrSubstituida_empes] TINYINT,
    [IndDesFolha_empes] TINYINT,
    [DtInicioF1_empes] DATETIME,
    [TipoAmbF1_empes] TINYINT,
    [DtInicioF2_empes] DATETIME,
    [TipoAmbF2_empes] TINYINT,
    [DtInicioF3_empes] DATETIME,
    [TipoAmbF3_empes] TINYINT,
    [DtInicioF4_empes] DATETIME,
    [TipoAmbF4_empes] TINYINT,
    [DtSEFIPAlocacao_empes] DATETIME,
    [IndOptRegEletron_empes] BIT,
    PRIMARY KEY ([Empresa_empes])
);
CREATE TABLE [EventoConfirmado] (
    [CodEmp_evtc] INT,
    [NumSeq_evtc] BIGINT,
    [NumLote_evtc] BIGINT,
    [ChaveAcesso_evtc] VARCHAR(36),
    [CodTipo_evtc] VARCHAR(5),
    [Situacao_evtc] TINYINT,
    [GrupoEvento_evtc] TINYINT,
    [TipoEnvio_evtc] TINYINT,
    [ReciboEntrega_evtc] VARCHAR(40),
    [TipoAmbiente_evtc] TINYINT,
    [ProcEmissao_evtc] TINYINT,
    [VerProcEmissao_evtc] VARCHAR(20),
    [CodResProc_evtc] INT,
    [DtCadastro_evtc] DATETIME,
    [DtEntrega_evtc] DATETIME,
    [DtRetorno_evtc] DATETIME,
    [Retificacao_evtc] TINYINT,
    [AcaoEvento_evtc] TINYINT,
    [IdRegistro_evtc] VARCHAR(40),
    [XMLEvento_evtc] NTEXT,
    [UsrAlt_evtc] VARCHAR(8),
    [CodObr_evtc] VARCHAR(5),
    [NumSeqEvtcRetif_evtc] BIGINT,
    [CodEmpEvtcRetif_evtc] INT,
    [NumCapRH_evtc] INT,
    [DataFolha_evtc] DATETIME,
    [VersaoLayout_evtc] VARCHAR(10),
    [CodResposta_evtc] INT,
    [DataInicio_evtc] DATETIME,
    [DataTermino_evtc] DATETIME,
    [AtInat_evtc] TINYINT,
    [ReciboManual_evtc] VARCHAR(40)
);
CREATE TABLE [EventoPendente] (
    [CodEmp_evtp] INT,
    [NumSeq_evtp] BIGINT,
    [NumLote_evtp] BIGINT,
    [ChaveAcesso_evtp] VARCHAR(36),
    [CodTipo_evtp] VARCHAR(5),
    [Situacao_evtp] TINYINT,
    [GrupoEvento_evtp] TINYINT,
    [TipoEnvio_evtp] TINYINT,
    [ReciboEntrega_evtp] VARCHAR(40),
    [TipoAmbiente_evtp] TINYINT,
    [ProcEmissao_evtp] TINYINT,
    [VerProcEmissao_evtp] VARCHAR(20),
    [CodResProc_evtp] INT,
    [DtCadastro_evtp] DATETIME,
    [DtEntrega_evtp] DATETIME,
    [DtRetorno_evtp] DATETIME,
    [Retificacao_evtp] TINYINT,
    [AcaoEvento_evtp] TINYINT,
    [IdRegistro_evtp] VARCHAR(40),
    [XMLEvento_evtp] NTEXT,
    [UsrAlt_evtp] VARCHAR(8),
    [CodObr_evtp] VARCHAR(5),
    [CodEmpEvtcRetif_evtp] INT,
    [NumSeqEvtcRetif_evtp] BIGINT,
    [NumCapRH_evtp] INT,
    [DataFolha_evtp] DATETIME,
    [VersaoLayout_evtp] VARCHAR(10),
    [CodResposta_evtp] INT,
    [DataInicio_evtp] DATETIME,
    [DataTermino_evtp] DATETIME,
    [ReciboManual_evtp] VARCHAR(40),
    PRIMARY KEY ([CodEmp_evtp], [NumSeq_evtp])
);
CREATE TABLE [ExtratoAuditoria] (
    [DataAud_exa] DATETIME,
    [Num_exa] INT,
    [Empresa_exa] SMALLINT,
    [NumeroBanco_exa] SMALLINT,
    [ContaBanco_exa] VARCHAR(20),
    [UsrCad_exa] VARCHAR(8),
    [DataCad_exa] DATETIME,
    [Status_exa] TINYINT,
    [ValCredUAU_exa] NUMERIC(18,6),
    [ValCredExtrato_exa] NUMERIC(18,6),
    [ValDifCred_exa] NUMERIC(18,6),
    [ValDebUAU_exa] NUMERIC(18,6),
    [ValDebExtrato_exa] NUMERIC(18,6),
    [ValDifDeb_exa] NUMERIC(18,6),
    [NumeroBancoExtrato_exa] SMALLINT,
    [ContaBancoExtrato_exa] VARCHAR(20),
    [CNPJCPFExtrato_exa] VARCHAR(14),
    [StatusConciliacao_exa] BIT,
    [ValSaldoIniUau_exa] NUMERIC(18,6),
    [ValCredEletUAU_exa] NUMERIC(18,6),
    [ValDebEletUAU_exa] NUMERIC(18,6),
    [ValSaldoFimUau_exa] NUMERIC(18,6),
    [ValSaldoIniExtrato_exa] NUMERIC(18,6),
    [ValCredEletExtrato_exa] NUMERIC(18,6),
    [ValDebEletExtrato_exa] NUMERIC(18,6),
    [ValSaldoFimExtrato_exa] NUMERIC(18,6),
    [ValDifSaldoIni_exa] NUMERIC(18,6),
    [ValDifCredElet_exa] NUMERIC(18,6),
    [ValDifDebElet_exa] NUMERIC(18,6),
    [ValDifSaldoFim_exa] NUMERIC(18,6),
    [StatusControleFin_exa] TINYINT,
    [CodigoCmf_exa] VARCHAR(5),
    [ObsValidacao_exa] VARCHAR(500),
    [DataValidacao_exa] DATETIME,
    [UsrValidou_exa] VARCHAR(8),
    [PossuiRetroativo_exa] BIT,
    [DataExtrato_exa] DATETIME,
    [ArquivoExtrato_exa] TEXT,
    [ValSaldoBloqueado24h_exa] NUMERIC(18,2),
    [ValSaldoBloqueadoAcima24h_exa] NUMERIC(18,2),
    [NomeArquivo_exa] VARCHAR(300),
    [LocalArquivo_exa] VARCHAR(300),
    PRIMARY KEY ([DataAud_exa], [Num_exa])
);
CREATE TABLE [Ferias] (
    [Empresa_Fer] SMALLINT,
    [Obra_Fer] VARCHAR(5),
    [DataInicio_Fer] DATETIME,
    [DataTermino_Fer] DATETIME,
    [Valor_Fer] NUMERIC(18,6),
    [ValAbono_Fer] NUMERIC(18,6),
    [ValAbonoParc_Fer] NUMERIC(18,6),
    [ValIrrf_Fer] NUMERIC(18,6),
    [ValInss_Fer] NUMERIC(18,6),
    [ValAdiantamento_Fer] NUMERIC(18,6),
    [ValAdiantDecTer_Fer] NUMERIC(18,6),
    [ValAdicional_Fer] NUMERIC(18,6),
    [ValSalBase_Fer] NUMERIC(18,6),
    [PorcIrrf_Fer] NUMERIC(8,5),
    [PorcInss_Fer] NUMERIC(8,5),
    [QtdeDias_Fer] NUMERIC(18,6),
    [QtdeFaltas_Fer] NUMERIC(18,6),
    [FeriasDefinit_Fer] BIT,
    [ValTotalDesc_Fer] NUMERIC(18,6),
    [ValAssiduidade_Fer] NUMERIC(18,6),
    [ValFerDobro_Fer] NUMERIC(18,6),
    [ValAbonoDobro_Fer] NUMERIC(18,6),
    [ValMedias_Fer] NUMERIC(18,6),
    [QtdeDiasCol_Fer] NUMERIC(18,6),
    [MediaHoraExtra_Fer] BIT,
    [ValGratificacao_Fer] NUMERIC(18,6),
    [ValLicencaRemun_Fer] NUMERIC(18,6),
    [DataPgto_Fer] DATETIME,
    [UsrCad_Fer] VARCHAR(8),
    [DataCad_Fer] DATETIME,
    [NumFer_Fer] SMALLINT,
    [NumCapRH_Fer] INT,
    [DataAnoAq_Fer] DATETIME,
    [Coletiva_Fer] BIT,
    [NumProc_Fer] INT,
    [DescVerbaFixa_Fer] BIT,
    [CalcDsrHxAdicNot_Fer] BIT,
    [CalcSobPerAquisitivo_Fer] BIT,
    [EmpresaProc_Fer] SMALLINT,
    [ObraProc_Fer] VARCHAR(5),
    [ValTribFgtsD_Fer] NUMERIC(18,6),
    [ValFgtsD_Fer] NUMERIC(18,6),
    [LicencaRemunerada_Fer] BIT,
    [CAP_Fer] VARCHAR(30),
    [ValTribIrrf_Fer] NUMERIC(18,6),
    [AbonoAntesDepois_Fer] BIT,
    [QtdeDiasAbono_Fer] NUMERIC(18,6),
    [AvosInteiroFracionado_Fer] BIT,
    [FeriasConvencao_Fer] BIT,
    [DataIniFerias_Fer] DATETIME,
    [DataFimFerias_Fer] DATETIME,
    [CodCargo_Fer] VARCHAR(5),
    [NumFunc_Fer] INT,
    [CodDep_Fer] VARCHAR(5),
    [MediasHoraExtraSeparada_Fer] BIT,
    [Observacao_Fer] VARCHAR(255),
    [QtdeDiasLicRemunerada_Fer] NUMERIC(18,6),
    [QtdeDiasNConsiderados_fer] TINYINT,
    [AbonoDasFaltas_fer] BIT,
    [DobroParcial_fer] BIT,
    [CalculoUmTerco_Fer] BIT,
    [NumFerSemUmTerco_Fer] SMALLINT,
    [RemuneracaoUmTerco_Fer] BIT,
    [BaseBrutaIRRF_Fer] NUMERIC(15,6),
    [VlrDedIRRFPensao_Fer] NUMERIC(15,6),
    [VlrDedIRRFDependente_Fer] NUMERIC(15,6),
    [IndicaCalculoIRRF_Fer] TINYINT,
    [DataPrevistaPgto_Fer] DATETIME,
    PRIMARY KEY ([DataAnoAq_Fer], [NumCapRH_Fer], [NumFer_Fer])
);
CREATE TABLE [HistFuncionario] (
    [NumCapRH_HistFunc] INT,
    [Num_HistFunc] INT,
    [Data_HistFunc] DATETIME,
    [Empresa_HistFunc] SMALLINT,
    [Obra_HistFunc] VARCHAR(5),
    [DataAdmissao_HistFunc] DATETIME,
    [DataDemissao_HistFunc] DATETIME,
    [PisPasep_HistFunc] VARCHAR(11),
    [CPF_HistFunc] VARCHAR(11),
    [Nome_HistFunc] VARCHAR(70),
    [Matricula_HistFunc] VARCHAR(30),
    [Cargo_HistFunc] VARCHAR(8),
    [DataCargo_HistFunc] DATETIME,
    [Funcao_HistFunc] VARCHAR(8),
    [DataNascimento_HistFunc] DATETIME,
    [Situacao_HistFunc] VARCHAR(8),
    [DataSituacao_HistFunc] DATETIME,
    [Departamento_HistFunc] VARCHAR(10),
    [MotivoDemissao_HistFunc] VARCHAR(3),
    [TipoVinculo_HistFunc] VARCHAR(3),
    [Salario_HistFunc] NUMERIC(18,6),
    [DataSalario_HistFunc] DATETIME,
    [Sexo_HistFunc] TINYINT,
    [NomeMae_HistFunc] VARCHAR(70),
    [RegistroDoc_HistFunc] VARCHAR(16),
    [OrgaoEmissorDoc_HistFunc] VARCHAR(10),
    [NacaoDoc_HistFunc] VARCHAR(20),
    [UFDoc_HistFunc] VARCHAR(2),
    [DataDoc_HistFunc] DATETIME,
    [Email_HistFunc] VARCHAR(40),
    [NumBanco_HistFunc] VARCHAR(4),
    [Agencia_HistFunc] VARCHAR(10),
    [Conta_HistFunc] VARCHAR(15),
    [DigitoConta_HistFunc] VARCHAR(5),
    [Endereco_HistFunc] VARCHAR(100),
    [NumEnd_HistFunc] VARCHAR(10),
    [ComplementoEnd_HistFunc] VARCHAR(100),
    [SetorEnd_HistFunc] VARCHAR(100),
    [CidadeEnd_HistFunc] VARCHAR(100),
    [NacaoEnd_HistFunc] VARCHAR(20),
    [UFEnd_HistFunc] VARCHAR(2),
    [CepEnd_HistFunc] VARCHAR(8),
    [FoneResidencial_HistFunc] VARCHAR(20),
    [FoneCelular_HistFunc] VARCHAR(20),
    [EstadoCivil_HistFunc] VARCHAR(1),
    [DataAlt_HistFunc] DATETIME,
    [UsrAlt_HistFunc] VARCHAR(8),
    PRIMARY KEY ([NumCapRH_HistFunc], [Num_HistFunc])
);
CREATE TABLE [HistItensControleFisicoOrcamento] (
    [Num_hicfo] INT IDENTITY(1,1),
    [EmpresaOrc_hicfo] SMALLINT,
    [ObraOrc_hicfo] VARCHAR(5),
    [CodOrc_hicfo] INT,
    [CodInsCompra_hicfo] VARCHAR(10),
    [CodInsOrcado_hicfo] VARCHAR(10),
    [CategoriaCompra_hicfo] VARCHAR(30),
    [CategoriaOrcada_hicfo] VARCHAR(30),
    [TipoControle_hicfo] TINYINT,
    [Quantidade_hicfo] NUMERIC(22,10),
    [QuantidadeVinculada_hicfo] NUMERIC(22,10),
    [QuantidadeEmPedido_hicfo] NUMERIC(22,10),
    [QuantidadeCompras_hicfo] NUMERIC(22,10),
    [QuantidadeEmContrato_hicfo] NUMERIC(22,10),
    [Motivo_hicfo] TINYINT,
    [Usuario_hicfo] VARCHAR(8),
    [Data_hicfo] DATETIME,
    [NumeroControle_hicfo] INT,
    [CodUnOrcada_hicfo] VARCHAR(5),
    PRIMARY KEY ([Num_hicfo])
);
CREATE TABLE [HistoricoProvDescEmp] (
    [Num_PDEmp] BIGINT IDENTITY(1,1),
    [CodProvDesc_PDEmp] SMALLINT,
    [CodEmp_PDEmp] SMALLINT,
    [Descricao_PDEmp] VARCHAR(50),
    [Tipo_PDEmp] VARCHAR(1),
    [TipoCalculo_PDEmp] TINYINT,
    [QtdeValor_PDEmp] VARCHAR(1),
    [Porcentual_PDEmp] NUMERIC(18,6),
    [BaseCalculo_PDEmp] TINYINT,
    [HoraExtraDSR_PDEmp] VARCHAR(1),
    [PorcDSR_PDEmp] NUMERIC(18,6),
    [RAIS_PDEmp] TINYINT,
    [CategDirf_PDEmp] TINYINT,
    [Rescisao_PDEmp] TINYINT,
    [Irrf_PDEmp] VARCHAR(1),
    [Inss_PDEmp] VARCHAR(1),
    [Fgts_PDEmp] VARCHAR(1),
    [DecTerceiro_PDEmp] TINYINT,
    [Ferias_PDEmp] TINYINT,
    [PensaoAl_PDEmp] TINYINT,
    [ContSindical_PDEmp] TINYINT,
    [BaseAdtoQuinz_PDEmp] TINYINT,
    [AtInat_PDEmp] TINYINT,
    [VerbaIrrf_PDEmp] TINYINT,
    [VerbaDec_PDEmp] TINYINT,
    [VerbaInss_PDEmp] TINYINT,
    [Fixo_PDEmp] TINYINT,
    [ValorLimite_PDEmp] NUMERIC(18,6),
    [ValorExterno_PDEmp] NUMERIC(18,6),
    [Instituto_PDEmp] TINYINT,
    [UsrCad_PDEmp] VARCHAR(8),
    [DataCad_PDEmp] DATETIME,
    [CodEntidade_PDEmp] INT,
    [Cap_PDEmp] VARCHAR(30),
    [UsrAlt_PDEmp] VARCHAR(8),
    [DataAlt_PDEmp] DATETIME,
    [Retencao_PDEmp] BIT,
    [CodTv_PDEmp] VARCHAR(5),
    [CodPesFav_PDEmp] INT,
    [ChequeNominal_PDEmp] VARCHAR(150),
    [DiasTrab_PDEmp] BIT,
    [CodEventoRes_PDEmp] VARCHAR(10),
    [CodEventoPonto_PDEmp] VARCHAR(20),
    [Anexos_PDEmp] TINYINT,
    [Salario_PDEmp] TINYINT,
    [Natureza_PDEmp] VARCHAR(20),
    [NumProcINSS_PDEmp] INT,
    [NumProcIRRF_PDEmp] INT,
    [NumProcFGTS_PDEmp] INT,
    [VerbaIrrfPlr_PDEmp] TINYINT,
    [DiasHoras_PDEmp] VARCHAR(1),
    [CodIncINSS_PDEmp] VARCHAR(2),
    [CodIncIRRF_PDEmp] VARCHAR(4),
    [CodIncFGTS_PDEmp] VARCHAR(2),
    [ExtensaoDecisao_PDEmp] TINYINT,
    [InicioValidade_PDEmp] DATETIME,
    [TerminoValidade_PDEmp] DATETIME,
    [DiasTrabDescFolha_PDEmp] TINYINT,
    [DiasTrabDescAdiant_PDEmp] TINYINT,
    [DiasTrabDescRescisao_PDEmp] TINYINT,
    [CapEstorno_PDEmp] VARCHAR(30),
    [Observacao_PDEmp] VARCHAR(255),
    [DataInicio_PDEmp] DATETIME,
    [DataTermino_PDEmp] DATETIME,
    [Acao_PDEmp] TINYINT,
    [CodEvento_PDEmp] BIGINT,
    [Alocacao_PDEmp] TINYINT,
    [AlocacaoDiasTrabDesc_PDEmp] TINYINT,
    [TipoHistorico_PDEmp] BIT,
    [IncImp_PDEmp] INT,
    PRIMARY KEY ([Num_PDEmp])
);
CREATE TABLE [InsumosGeral] (
    [Cod_ins] VARCHAR(10),
    [Descr_ins] VARCHAR(255),
    [Unid_ins] VARCHAR(5),
    [Conf_ins] TINYINT,
    [QuemCad_ins] VARCHAR(8),
    [AtInat_ins] TINYINT,
    [Tvenc_ins] VARCHAR(5),
    [Compra_ins] SMALLINT,
    [Antec_ins] SMALLINT,
    [Util_ins] SMALLINT,
    [Est_ins] TINYINT,
    [TPagto_ins] TINYINT,
    [Categ_ins] VARCHAR(30),
    [G1G2_ins] TINYINT,
    [Cap_ins] VARCHAR(30),
    [Mao_ins] TINYINT,
    [Encargo_ins] TINYINT,
    [Tcompra_ins] VARCHAR(5),
    [NTVenc_ins] SMALLINT,
    [Tipo_ins] TINYINT,
    [NCompra_ins] SMALLINT,
    [DtVenc_ins] TINYINT,
    [DataCad_ins] DATETIME,
    [DataAlt_ins] DATETIME,
    [UsrAlt_ins] VARCHAR(8),
    [Anexos_ins] TINYINT,
    [CodTipoNet_ins] NUMERIC(10,0),
    [CodDeprec_ins] VARCHAR(100),
    [CodGrupo_Ins] VARCHAR(30),
    [Patrimonio_Ins] TINYINT,
    [Preco_ins] NUMERIC(18,6),
    [Dtcot_ins] DATETIME,
    [Moeda_ins] VARCHAR(5),
    [PrecoImProd_ins] NUMERIC(18,6),
    [PorServ_Ins] NUMERIC(18,6),
    [CapAplic_Ins] VARCHAR(30),
    [QtdeEstMin_Ins] NUMERIC(18,6),
    [QtdeEstMax_Ins] NUMERIC(18,6),
    [CodLocArm_Ins] VARCHAR(10),
    [NCM_Ins] VARCHAR(8),
    [IndUtilizacaoBem_ins] TINYINT,
    [CapEstorno_ins] VARCHAR(30),
    [ControlaPrecoMeta_Ins] BIT,
    [CapacTrabEquip_ins] VARCHAR(5),
    [CodMarcPat_Ins] VARCHAR(30),
    [ItemManutPat_Ins] BIT,
    [CodSubGrPat_Ins] INT,
    [NumApi_ins] SMALLINT,
    [CEST_ins] VARCHAR(7),
    [CapTransacaoFin_ins] VARCHAR(30),
    [CategMovFin_ins] VARCHAR(5),
    [PorcTolEntrega_ins] NUMERIC(5,2),
    [PorcTotPrecoUnit_ins] NUMERIC(5,2),
    [PorcTotPrecoUnitReducao_ins] NUMERIC(5,2),
    [Especi_ins] VARCHAR(1000),
    PRIMARY KEY ([Cod_ins])
);
CREATE TABLE [ItensCotServ_temp] (
    [Empresa_ServTemp] SMALLINT,
    [Obra_ServTemp] VARCHAR(5),
    [NumPedido_ServTemp] INT,
    [Serv_ServTemp] VARCHAR(10),
    [Cotacao_ServTemp] INT,
    [Unid_ServTemp] VARCHAR(5),
    [Qtde_ServTemp] NUMERIC(18,6),
    [QtdeCot_ServTemp] NUMERIC(18,6),
    [Estagio_ServTemp] TINYINT,
    [Confirmado_ServTemp] TINYINT,
    [QuemConf_ServTemp] VARCHAR(8),
    [PrecoOrc_ServTemp] NUMERIC(18,6),
    [DataConf_ServTemp] DATETIME,
    [Obs_ServTemp] NTEXT,
    [Cotada_ServTemp] TINYINT,
    [Data_ServTemp] DATETIME,
    [QuemAlt_ServTemp] VARCHAR(8),
    [DataAlt_ServTemp] DATETIME,
    [Origem_ServTemp] TINYINT,
    [NumOrca_ServTemp] TINYINT,
    [ItemOrca_ServTemp] VARCHAR(50),
    [ItemPl_ServTemp] VARCHAR(50),
    [MesPl_ServTemp] DATETIME,
    [ProdPl_ServTemp] INT,
    [ContratoPl_ServTemp] INT,
    [ItemPed_ServTemp] SMALLINT,
    [UsrDel_Servtemp] VARCHAR(8),
    [DataDel_Servtemp] DATETIME,
    [Excluido_Servtemp] TINYINT,
    [Cap_ServTemp] VARCHAR(30),
    [Anexos_ServTemp] TINYINT,
    [Anexo_ServTemp] TINYINT,
    [Contrato_ServTemp] INT,
    [NumAditivo_ServTemp] INT,
    [DtInicio_ServTemp] DATETIME,
    [DtInicioOrig_ServTemp] DATETIME,
    [CategMovFin_ServTemp] VARCHAR(5),
    [Especificacao_ServTemp] NTEXT,
    [TipoFrete_ServTemp] TINYINT,
    PRIMARY KEY ([Empresa_ServTemp], [NumPedido_ServTemp], [Obra_ServTemp], [Serv_ServTemp])
);
CREATE TABLE [ItensCot_temp] (
    [Empresa_temp] SMALLINT,
    [Obra_temp] VARCHAR(5),
    [Cotacao_temp] INT,
    [Insumo_temp] VARCHAR(10),
    [Categ_temp] VARCHAR(30),
    [Cotada_temp] TINYINT,
    [Capins_temp] VARCHAR(30),
    [Qtde_temp] NUMERIC(18,6),
    [QtdeCot_temp] NUMERIC(18,6),
    [Estagio_temp] TINYINT,
    [Confirmado_temp] TINYINT,
    [QuemConf_temp] VARCHAR(8),
    [Preco_temp] NUMERIC(18,6),
    [DataConf_temp] DATETIME,
    [OBS_temp] NTEXT,
    [Data_temp] DATETIME,
    [DtEntrega_temp] DATETIME,
    [Estoque_temp] TINYINT,
    [Unid_temp] VARCHAR(5),
    [ObraFisc_temp] VARCHAR(5),
    [NumPedido_temp] INT,
    [PrecoOrc_temp] NUMERIC(18,6),
    [QuemAlt_temp] VARCHAR(8),
    [DataAlt_temp] DATETIME,
    [ItemPed_Temp] SMALLINT,
    [DtEntregaOrig_temp] DATETIME,
    [EstoqueOrig_temp] TINYINT,
    [NumContServico_temp] INT,
    [UsrDel_temp] VARCHAR(8),
    [DataDel_temp] DATETIME,
    [Excluido_temp] TINYINT,
    [CodDeprec_Temp] VARCHAR(100),
    [Anexos_temp] TINYINT,
    [Anexo_temp] TINYINT,
    [NumAditivo_Temp] INT,
    [Marca_Temp] VARCHAR(30),
    [Especificacao_temp] NTEXT,
    [PercExtrapolado_temp] NUMERIC(18,6),
    [ValorExtrapolado_temp] NUMERIC(18,6),
    [JustificativaExt_temp] VARCHAR(250),
    [CategMovFin_temp] VARCHAR(5),
    [PorcIPI_temp] NUMERIC(8,6),
    [ValorIPI_temp] NUMERIC(18,6),
    [PorcICMS_temp] NUMERIC(8,6),
    [ValorICMS_temp] NUMERIC(18,6),
    [PorcDifICMS_temp] NUMERIC(8,6),
    [ValorDifICMS_temp] NUMERIC(18,6),
    [TipoFrete_temp] TINYINT,
    PRIMARY KEY ([Empresa_temp], [Insumo_temp], [ItemPed_Temp], [NumPedido_temp], [Obra_temp])
);
CREATE TABLE [ItensNotaFiscal] (
    [EmpresaNf_inf] SMALLINT,
    [Num_inf] SMALLINT,
    [Unid_inf] VARCHAR(5),
    [Qtde_inf] NUMERIC(18,6),
    [Desc_inf] VARCHAR(1),
    [NumNf_inf] INT,
    [NumServ_inf] VARCHAR(10),
    [DescrServ_inf] VARCHAR(1000),
    [ValTotServ_inf] NUMERIC(18,6),
    [CalcImposto_inf] TINYINT,
    [CFOP_inf] VARCHAR(7),
    [ValUnit_inf] NUMERIC(18,6),
    [Tipo_inf] VARCHAR(3),
    [NumSTPis_inf] INT,
    [NumSTCofins_inf] INT,
    [ValBasePisDebito_inf] NUMERIC(18,6),
    [PorcPisDebito_inf] NUMERIC(18,15),
    [ValPisDebito_inf] NUMERIC(18,6),
    [ValBaseCofinsDebito_inf] NUMERIC(18,6),
    [PorcCofinsDebito_inf] NUMERIC(18,15),
    [ValCofinsDebito_inf] NUMERIC(18,6),
    [STPis_inf] VARCHAR(3),
    [STCofins_inf] VARCHAR(3),
    [ValDesconto_inf] NUMERIC(18,6),
    [ValBaseCalculoISS_inf] NUMERIC(18,6),
    [PorcISS_inf] NUMERIC(18,6),
    [ValISS_inf] NUMERIC(18,6),
    [PorcISSRetido_inf] NUMERIC(18,6),
    [ValISSRetido_inf] NUMERIC(18,6),
    [NumApi_inf] SMALLINT,
    [NumMscPlc_inf] SMALLINT,
    [AnoPlc_inf] SMALLINT,
    [ContaPlc_inf] VARCHAR(25),
    PRIMARY KEY ([EmpresaNf_inf], [NumNf_inf], [Num_inf])
);
CREATE TABLE [ItensNotaFiscalProduto] (
    [Empresa_infp] SMALLINT,
    [NumNf_infp] INT,
    [Num_infp] SMALLINT,
    [NumProd_infp] VARCHAR(60),
    [DescrProd_infp] VARCHAR(1000),
    [Unid_infp] VARCHAR(5),
    [Qtde_infp] NUMERIC(18,6),
    [ValUnit_infp] NUMERIC(18,6),
    [PorcDescProd_infp] NUMERIC(18,6),
    [ValTotProd_infp] NUMERIC(18,6),
    [PorcIPI_Infp] NUMERIC(18,6),
    [ValIpi_infp] NUMERIC(18,6),
    [IpiIncideICMS_infp] TINYINT,
    [PorcICMS_Infp] NUMERIC(18,6),
    [PorcReduc_Infp] NUMERIC(18,15),
    [ValBaseIcms_Infp] NUMERIC(18,6),
    [ValIcmsProd_infp] NUMERIC(18,6),
    [St_infp] VARCHAR(3),
    [ClassFisc_infp] VARCHAR(20),
    [ValOutras_infp] NUMERIC(18,6),
    [ValIsenta_infp] NUMERIC(18,6),
    [NCM_infp] VARCHAR(8),
    [ExTIPI_infp] VARCHAR(3),
    [CFOP_infp] VARCHAR(7),
    [IVA_infp] NUMERIC(18,6),
    [DebitaIPI_infp] BIT,
    [PorcReducIPI_infp] NUMERIC(18,6),
    [ValBaseIPI_infp] NUMERIC(18,6),
    [ValOutrasIPI_infp] NUMERIC(18,6),
    [ValIsentaIPI_infp] NUMERIC(18,6),
    [ValFrete_infp] NUMERIC(18,6),
    [ValSeguro_infp] NUMERIC(18,6),
    [ValDespAcess_infp] NUMERIC(18,6),
    [ValDesconto_infp] NUMERIC(18,6),
    [ValBaseICMSFrete_infp] NUMERIC(18,6),
    [ValICMSFrete_infp] NUMERIC(18,6),
    [ValOutrasFrete_infp] NUMERIC(18,6),
    [ValIsentaFrete_infp] NUMERIC(18,6),
    [ValBaseICMSSeguro_infp] NUMERIC(18,6),
    [ValICMSSeguro_infp] NUMERIC(18,6),
    [ValOutrasSeguro_infp] NUMERIC(18,6),
    [ValIsentaSeguro_infp] NUMERIC(18,6),
    [ValBaseICMSDespAcess_infp] NUMERIC(18,6),
    [ValICMSDespAcess_infp] NUMERIC(18,6),
    [ValOutrasDespAcess_infp] NUMERIC(18,6),
    [ValIsentaDespAcess_infp] NUMERIC(18,6),
    [ValBaseICMSSub_infp] NUMERIC(18,6),
    [ValICMSSub_infp] NUMERIC(18,6),
    [PorcICMSSub_infp] NUMERIC(18,6),
    [Tipo_infp] VARCHAR(3),
    [NumSTPis_infp] INT,
    [NumSTCofins_infp] INT,
    [ValBasePisDebito_infp] NUMERIC(18,6),
    [PorcPisDebito_infp] NUMERIC(18,15),
    [ValPisDebito_infp] NUMERIC(18,6),
    [ValBaseCofinsDebito_infp] NUMERIC(18,6),
    [PorcCofinsDebito_infp] NUMERIC(18,15),
    [ValCofinsDebito_infp] NUMERIC(18,6),
    [CodigoEAN_infp] VARCHAR(20),
    [ModalidadeBaseICMS_infp] TINYINT,
    [ModalidadeBaseICMSSub_infp] TINYINT,
    [PorcMargemICMSSub_infp] NUMERIC(8,5),
    [PorcReducICMSSub_infp] NUMERIC(8,5),
    [StIPI_infp] VARCHAR(3),
    [MotivoDesoneracaoICMS_infp] TINYINT,
    [STPis_infp] VARCHAR(3),
    [STCofins_infp] VARCHAR(3),
    [NumSTIcms_infp] INT,
    [ValTotBaseICMS_infp] NUMERIC(21,6),
    [ValTotICMS_infp] NUMERIC(21,6),
    [ValTotOutras_infp] NUMERIC(21,6),
    [ValTotIsenta_infp] NUMERIC(21,6),
    [CodNatOper_infp] VARCHAR(10),
    [NumSTIpi_infp] INT,
    [NumApi_infp] SMALLINT,
    [CEST_infp] VARCHAR(7),
    [NumCSOSN_infp] INT,
    [CSOSN_infp] VARCHAR(3),
    [OrigemProduto_infp] TINYINT,
    [PorcCreditoSimplesNacional_infp] NUMERIC(18,15),
    [ValCreditoSimplesNacional_infp] NUMERIC(18,6),
    [ValBaseIPIFrete_infp] NUMERIC(18,6),
    [ValIPIFrete_infp] NUMERIC(18,6),
    [ValOutrasIPIFrete_infp] NUMERIC(18,6),
    [ValIsentaIPIFrete_infp] NUMERIC(18,6),
    [ValBaseIPISeguro_infp] NUMERIC(18,6),
    [ValIPISeguro_infp] NUMERIC(18,6),
    [ValOutrasIPISeguro_infp] NUMERIC(18,6),
    [ValIsentaIPISeguro_infp] NUMERIC(18,6),
    [ValBaseIPIDespAcess_infp] NUMERIC(18,6),
    [ValIPIDespAcess_infp] NUMERIC(18,6),
    [ValOutrasIPIDespAcess_infp] NUMERIC(18,6),
    [ValIsentaIPIDespAcess_infp] NUMERIC(18,6),
    [ValTotBaseIPI_infp] NUMERIC(21,6),
    [ValTotIPI_infp] NUMERIC(21,6),
    [ValTotOutrasIPI_infp] NUMERIC(21,6),
    [ValTotIsentaIPI_infp] NUMERIC(21,6),
    [NumMscPlc_infp] SMALLINT,
    [AnoPlc_infp] SMALLINT,
    [ContaPlc_infp] VARCHAR(25),
    [PorcICMSInter_infp] NUMERIC(18,15),
    [PorcICMSUFDest_infp] NUMERIC(18,15),
    [ValBaseICMSUFDest_infp] NUMERIC(18,6),
    [ValICMSUFDest_infp] NUMERIC(18,6),
    [PorcICMSDiferido_infp] NUMERIC(18,6),
    [ValICMSDiferido_infp] NUMERIC(18,6),
    [CodigoTbfi_infp] VARCHAR(10),
    [ValCMSDesonerado_infp] NUMERIC(18,6),
    [STCBS_infp] VARCHAR(3),
    [NumSTCBS_infp] INT,
    [ClassTribCBS_infp] VARCHAR(6),
    [NumCTCBS_infp] INT,
    [PorcCBS_infp] NUMERIC(18,15),
    [PorcCBSEfetiva_infp] NUMERIC(18,15),
    [PorcIBSUF_infp] NUMERIC(18,15),
    [PorcIBSUFEfetiva_infp] NUMERIC(18,15),
    [PorcIBSMunicipio_infp] NUMERIC(18,15),
    [PorcIBSMunicipioEfetiva_infp] NUMERIC(18,15),
    [ValBaseCBSIBS_infp] NUMERIC(18,2),
    [ValCBS_infp] NUMERIC(18,2),
    [ValIBSUF_infp] NUMERIC(18,2),
    [ValIBSMunicipio_infp] NUMERIC(18,2),
    [PorcentReducaoCBS_infp] NUMERIC(18,15),
    [PorcentReducaoIBS_infp] NUMERIC(18,15),
    [STCBSReg_infp] VARCHAR(3),
    [NumSTCBSReg_infp] INT,
    [ClassTribCBSReg_infp] VARCHAR(6),
    [NumCTCBSReg_infp] INT,
    [PorcCBSReg_infp] NUMERIC(18,15),
    [PorcIBSUFReg_infp] NUMERIC(18,15),
    [PorcIBSMunicipioReg_infp] NUMERIC(18,15),
    [ValCBSReg_infp] NUMERIC(18,2),
    [ValIBSUFReg_infp] NUMERIC(18,2),
    [ValIBSMunicipioReg_infp] NUMERIC(18,2),
    PRIMARY KEY ([Empresa_infp], [NumNf_infp], [Num_infp])
);
CREATE TABLE [ItensPatLoc] (
    [EmpLoc_ItensLoc] SMALLINT,
    [ObraLoc_ItensLoc] VARCHAR(5),
    [CodLoc_ItensLoc] INT,
    [NumPat_ItensLoc] INT,
    [CodIns_ItensLoc] VARCHAR(10),
    [NumSolic_ItensLoc] INT,
    [DataIni_ItensLoc] DATETIME,
    [DataFim_ItensLoc] DATETIME,
    [Status_ItensLoc] TINYINT,
    [UsrAlt_ItensLoc] VARCHAR(8),
    [DataAlt_ItensLoc] DATETIME,
    [UsrEntr_ItensLoc] VARCHAR(8),
    [UsrDev_ItensLoc] VARCHAR(8),
    [DataEntr_ItensLoc] DATETIME,
    [DataDev_ItensLoc] DATETIME,
    [Obs_ItensLoc] NTEXT,
    [Anexos_ItensLoc] TINYINT,
    [UsrReceb_ItensLoc] VARCHAR(8),
    [DataReceb_ItensLoc] DATETIME,
    [DataCadReceb_ItensLoc] DATETIME,
    [ObsReceb_ItensLoc] NTEXT,
    [ObsDev_ItensLoc] NTEXT,
    [CodRespEq_ItensLoc] INT,
    [DataRespEq_ItensLoc] DATETIME,
    [CodLocArm_ItensLoc] VARCHAR(10),
    [PrecoLoc_ItensLoc] NUMERIC(18,6),
    [QtdeTempoLoc_ItensLoc] NUMERIC(18,6),
    [ValorAcresc_ItensLoc] NUMERIC(18,6),
    [ValorDesc_ItensLoc] NUMERIC(18,6),
    [ValorTotal_ItensLoc] NUMERIC(37,12),
    PRIMARY KEY ([CodLoc_ItensLoc], [EmpLoc_ItensLoc], [NumPat_ItensLoc], [ObraLoc_ItensLoc])
);
CREATE TABLE [LogWebhook] (
    [Codigo_logwk] INT IDENTITY(1,1),
    [Data_logwk] DATETIME,
    [UrlRequest_logwk] VARCHAR(255),
    [StatusRequest_logwk] VARCHAR(25),
    [PayloadBody_logwk] TEXT,
    [PayloadResponse_logwk] TEXT,
    [CodEvRequest_logwk] INT,
    [CodWebhook_logwk] INT,
    PRIMARY KEY ([Codigo_logwk])
);
CREATE TABLE [ManifestoEletronico] (
    [CodNacaoDescarregamento_me] VARCHAR(5),
    [UFEmitente_me] VARCHAR(5),
    [CodNacaoEmitente_me] VARCHAR(5),
    [NumBrrLogBrr_me] INT,
    [NumLogrLogBrr_me] INT,
    [NumEnd_me] VARCHAR(20),
    [Compl_me] VARCHAR(60),
    [CNPJ_me] VARCHAR(14),
    [TipoPes_me] TINYINT,
    [InscrEst_me] VARCHAR(30),
    [RNTRC_me] VARCHAR(8),
    [CodAgendPorto_me] VARCHAR(16),
    [CodigoInternoVeiculo_me] VARCHAR(10),
    [PlacaVeiculo_me] VARCHAR(7),
    [RenavanVeiculo_me] VARCHAR(11),
    [TaraVeiculo_me] INT,
    [CapacidadeKGVeiculo_me] INT,
    [CapacidadeM3Veiculo_me] INT,
    [TipoCarroceria_me] VARCHAR(2),
    [TipoRodado_me] VARCHAR(2),
    [ProprietarioNaoEhEmitente_me] BIT,
    [RNTRCProprietario_me] VARCHAR(8),
    [TipoProprietario_me] TINYINT,
    [CodPesProprietario_me] INT,
    [ChaveMDFe_me] VARCHAR(48),
    [Situacao_me] TINYINT,
    [TotalNFe_me] SMALLINT,
    [ValorTotalMDFe_me] NUMERIC(18,2),
    [CodigoUnidadeMedida_me] VARCHAR(2),
    [PesoTotalCarga_me] NUMERIC(18,4),
    [InfoAdicionaisFisco_me] TEXT,
    [InfoAdicionaisContribuinte_me] TEXT,
    [XML_me] TEXT,
    [DataCadastro_me] DATETIME,
    [UsrCad_me] VARCHAR(8),
    [IdRegistro_me] VARCHAR(52),
    [CodigoOrgaoRecepcao_me] TINYINT,
    [TipoAmbiente_me] TINYINT,
    [TipoEvento_me] VARCHAR(6),
    [ReciboEntrega_me] VARCHAR(40),
    [ObsMDFe_me] TEXT,
    [NumLote_me] INT,
    [UFVeiculo_me] VARCHAR(5),
    [CodNacaoVeiculo_me] VARCHAR(5),
    [JustificativaCancelamento_me] VARCHAR(255),
    [ReciboEntregaEvento_me] VARCHAR(40),
    [UFCarregamento_me] VARCHAR(5),
    [CodNacaoCarregamento_me] VARCHAR(5),
    [ProtocoloAutorizacao_me] VARCHAR(40),
    [CategoriaCombVeicular_me] VARCHAR(2),
    [CodigoInternoVeiculoReboque_me] VARCHAR(10),
    [PlacaVeiculoReboque_me] VARCHAR(7),
    [RenavanVeiculoReboque_me] VARCHAR(11),
    [TaraVeiculoReboque_me] INT,
    [CapacidadeKGVeiculoReboque_me] INT,
    [CapacidadeM3VeiculoReboque_me] INT,
    [UFVeiculoReboque_me] VARCHAR(2),
    [TipoCarroceriaReboque_me] VARCHAR(2),
    [Empresa_me] SMALLINT,
    [Num_me] INT,
    [NumMDFe_me] VARCHAR(20),
    [DataEmis_me] DATETIME,
    [DataViagem_me] DATETIME,
    [NumMnf_me] INT,
    [Serie_me] VARCHAR(5),
    [TipoEmitente_me] TINYINT,
    [TipoTransportador_me] TINYINT,
    [UFDescarregamento_me] VARCHAR(5),
    PRIMARY KEY ([Empresa_me], [Num_me])
);
CREATE TABLE [MapaOrcamentoAtualizado] (
    [ValTotRecContrPeriodoDescontoCusta_moa] NUMERIC(18,6),
    [ValTotRecContrPeriodoJurosAtraso_moa] NUMERIC(18,6),
    [ValTotRecContrPeriodoMulta_moa] NUMERIC(18,6),
    [ValTotRecContrPeriodoCorrecaoAtraso_moa] NUMERIC(18,6),
    [ValTotRecContrPeriodoDesconto_moa] NUMERIC(18,6),
    [ValTotRecContrPeriodoDescontoCondicional_moa] NUMERIC(18,6),
    [TipoRegraCurtoLongoPrazo_moa] TINYINT,
    [ValorCurtoPrazoAcumulado_moa] NUMERIC(18,2),
    [ValorLongoPrazoAcumulado_moa] NUMERIC(18,2),
    [Status_moa] BIT,
    [ConsiderarCurvaDeObra_moa] BIT,
    [ValTotiniReceitaContrato_moa] NUMERIC(18,6),
    [ValTotSaldoIniRecCorrMes_moa] NUMERIC(18,6),
    [ValTotRecebeAcum_moa] NUMERIC(18,6),
    [ValTotAjusteRecebimento_moa] NUMERIC(18,6),
    [ValIRPJCurtoPrazo_moa] NUMERIC(18,6),
    [ValPISCurtoPrazo_moa] NUMERIC(18,6),
    [ValCOFINSCurtoPrazo_moa] NUMERIC(18,6),
    [ValCSLLCurtoPrazo_moa] NUMERIC(18,6),
    [ValIRPJLongoPrazo_moa] NUMERIC(18,6),
    [ValPISLongoPrazo_moa] NUMERIC(18,6),
    [ValCOFINSLongoPrazo_moa] NUMERIC(18,6),
    [ValCSLLLongoPrazo_moa] NUMERIC(18,6),
    [ValIRPJAdiantamentoCli_moa] NUMERIC(18,6),
    [ValPISAdiantamentoCli_moa] NUMERIC(18,6),
    [ValCOFINSAdiantamentoCli_moa] NUMERIC(18,6),
    [ValCSLLAdiantamentoCli_moa] NUMERIC(18,6),
    [ValIRPJDiferidoCurtoPrazo_moa] NUMERIC(18,6),
    [ValPISDiferidoCurtoPrazo_moa] NUMERIC(18,6),
    [ValCOFINSDiferidoCurtoPrazo_moa] NUMERIC(18,6),
    [ValCSLLDiferidoCurtoPrazo_moa] NUMERIC(18,6),
    [ValIRPJDiferidoLongoPrazo_moa] NUMERIC(18,6),
    [ValPISDiferidoLongoPrazo_moa] NUMERIC(18,6),
    [ValCOFINSDiferidoLongoPrazo_moa] NUMERIC(18,6),
    [ValCSLLDiferidoLongoPrazo_moa] NUMERIC(18,6),
    [ValIRPJDiferidoAdiantamentoCli_moa] NUMERIC(18,6),
    [ValPISDiferidoAdiantamentoCli_moa] NUMERIC(18,6),
    [ValCOFINSDiferidoAdiantamentoCli_moa] NUMERIC(18,6),
    [ValCSLLDiferidoAdiantamentoCli_moa] NUMERIC(18,6),
    [ValAdicIRPJCurtoPrazo_moa] NUMERIC(18,6),
    [ValAdicIRPJLongoPrazo_moa] NUMERIC(18,6),
    [ValEstornoRecebAcumDistrato_moa] NUMERIC(18,6),
    [PorcBaseIRPJExcedente_moa] NUMERIC(18,15),
    [PorcBaseCSLLExcedente_moa] NUMERIC(18,15),
    [ValLimiteMajoracao_moa] NUMERIC(18,6),
    [PorcMajoracao_moa] NUMERIC(18,15),
    [NumMpprj_moa] INT,
    [DataSaldo_moa] DATETIME,
    [UsrCad_moa] VARCHAR(8),
    [DataCad_moa] DATETIME,
    [PorcCorrecao_moa] NUMERIC(8,5),
    [ValCustoOrcado_moa] NUMERIC(18,6),
    [ValCustoIncorrido_moa] NUMERIC(18,6),
    [ValCustoOrcadoAjuste_moa] NUMERIC(18,6),
    [ValCustoOrcadoAtualizado_moa] NUMERIC(18,6),
    [PorcObraComplet_moa] NUMERIC(8,5),
    [ValSaldoImovConst_moa] NUMERIC(18,6),
    [ValConstComisMes_moa] NUMERIC(18,6),
    [ValSaldoComis_moa] NUMERIC(18,6),
    [PorcCustoImovelVend_moa] NUMERIC(8,5),
    [ValPermutaTer_moa] NUMERIC(18,6),
    [ValPermutaBaixa_moa] NUMERIC(18,6),
    [ValSaldoIniComis_moa] NUMERIC(18,6),
    [ValCustoIncorridoAcum_moa] NUMERIC(18,6),
    [AvpAteHabite_moa] BIT,
    [AvpTipoDesc_moa] SMALLINT,
    [ValAvpTaxaDesc_moa] NUMERIC(18,6),
    [ValTotClienteResolucao_moa] NUMERIC(18,6),
    [ValTotFimCliente_moa] NUMERIC(18,6),
    [ValTotFimAdiantCli_moa] NUMERIC(18,6),
    [PorcBaseIRPJ_moa] NUMERIC(18,15),
    [PorcBaseCSLL_moa] NUMERIC(18,15),
    [PorcAliqIRPJ_moa] NUMERIC(18,15),
    [ValIrpjImpDif_moa] NUMERIC(18,6),
    [PorcAliqCSLL_moa] NUMERIC(18,15),
    [ValCSLLImpDif_moa] NUMERIC(18,6),
    [PorcAliqPIS_moa] NUMERIC(18,15),
    [ValPISImpDif_moa] NUMERIC(18,6),
    [PorcAliqCOFINS_moa] NUMERIC(18,15),
    [ValCOFINSImpDif_moa] NUMERIC(18,6),
    [ValTotRecContrAcumulada_moa] NUMERIC(18,6),
    [ValLimiteAdicIRPJ_moa] NUMERIC(18,6),
    [PorcAliqAdicIRPJ_moa] NUMERIC(18,15),
    [ValAdicIrpjImpDif_moa] NUMERIC(18,6),
    [ValTotRecContrMes_moa] NUMERIC(18,6),
    [ValTotFimClienteMes_moa] NUMERIC(18,6),
    [ValTotRecContrMesDistrato_moa] NUMERIC(18,6),
    [ValIrpjResultadoDif_moa] NUMERIC(18,6),
    [ValCSLLResultadoDif_moa] NUMERIC(18,6),
    [ValPISResultadoDif_moa] NUMERIC(18,6),
    [ValCOFINSResultadoDif_moa] NUMERIC(18,6),
    [CalculaRETposHabitese_moa] BIT,
    [CalculoAVPpeloPOC_moa] BIT,
    [PorcProvManutencao_moa] NUMERIC(8,5),
    [ValTotClienteResolucaoLongo_moa] NUMERIC(18,6),
    [ValTotCustoIncorridoJurosFinanciamento_moa] NUMERIC(18,6),
    [ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa] NUMERIC(18,6),
    [ValTotRecContrPeriodoPrincipal_moa] NUMERIC(18,6),
    [ValTotRecContrPeriodoJuros_moa] NUMERIC(18,6),
    [ValTotRecContrPeriodoCorrecao_moa] NUMERIC(18,6),
    [ValProvManutAcumulado_moa] NUMERIC(18,6),
    [ValProvMntApropriadaAcumulado_moa] NUMERIC(18,6),
    [ConsiderarPermutaBaseImposto_moa] BIT,
    [PorcCIV_moa] NUMERIC(22,15),
    [AjusteRecebimento_moa] BIT,
    [TipoDataDeposito_moa] TINYINT,
    [UtilizarConfigRETVenda_moa] BIT,
    [ValTotRecebeMes_moa] NUMERIC(18,6),
    [ValIrpjImpCorrente_moa] NUMERIC(18,6),
    [ValCSLLImpCorrente_moa] NUMERIC(18,6),
    [ValPISImpCorrente_moa] NUMERIC(18,6),
    [ValCOFINSImpCorrente_moa] NUMERIC(18,6),
    [ValTotRecContrPeriodoTaxaBoleto_moa] NUMERIC(18,6),
    [ValTotRecContrPeriodoAcrescimo_moa] NUMERIC(18,6),
    PRIMARY KEY ([DataSaldo_moa], [NumMpprj_moa])
);
CREATE TABLE [MapaProjeto] (
    [Num_mpprj] INT,
    [Empresa_mpprj] SMALLINT,
    [Descr_mpprj] VARCHAR(255),
    [DataCad_mpprj] DATETIME,
    [UsrCad_mpprj] VARCHAR(8),
    [Anexos_mpprj] TINYINT,
    [CorrigirCustoOrcado_mpprj] BIT,
    [CodIdx_mpprj] VARCHAR(5),
    [RetroagirIdx_mpprj] TINYINT,
    [PorcProvManutencao_mpprj] NUMERIC(8,5),
    [PorcBaseIRPJ_mpprj] NUMERIC(18,15),
    [PorcBaseCSLL_mpprj] NUMERIC(18,15),
    [PorcAliqIRPJ_mpprj] NUMERIC(18,15),
    [PorcAliqCSLL_mpprj] NUMERIC(18,15),
    [PorcAliqPIS_mpprj] NUMERIC(18,15),
    [PorcAliqCOFINS_mpprj] NUMERIC(18,15),
    [ValLimiteAdicIRPJ_mpprj] NUMERIC(18,6),
    [PorcAliqAdicIRPJ_mpprj] NUMERIC(18,15),
    [ObraFiscal_mpprj] VARCHAR(5),
    [CalculoAVPpeloPOC_mpprj] BIT,
    [UsarControleFinanceiro_mpprj] BIT,
    [TerrenoNaDataDeLancamento_mpprj] BIT,
    [TipoProvisaoMntCustoIncorrido_mpprj] BIT,
    [ProcessoNaoProvisionadoPelaDataPgto_mpprj] BIT,
    [DataDeposito_mpprj] TINYINT,
    [TerrenoNoCalculoManutencao_mpprj] BIT,
    [ConsiderarCapDescAcres_mpprj] BIT,
    [ConsiderarPermutaBaseImposto_mpprj] BIT,
    [UtilizarConfigRETVenda_mpprj] BIT,
    [NumRet_mpprj] SMALLINT,
    [NaoConsiderarUnidadeFracaoIdealZerada_mpprj] BIT,
    [AvpAteHabite_mpprj] BIT,
    [AvpTipoDesc_mpprj] SMALLINT,
    [ValAvpTaxaDesc_mpprj] NUMERIC(18,6),
    [ConsiderarConfigReceitaApuracao_mpprj] BIT,
    [TipoReconhecimentoReceita_mpprj] TINYINT,
    [TipoRegraCurtoLongoPrazo_mpprj] TINYINT,
    [UsaObraFiscalProcessoPgto_mpprj] TINYINT,
    [ManterVendaDistratada_mpprj] BIT,
    [ConsiderarCurvaDeObra_mpprj] BIT,
    [AjustarOrcamentoPOC_mpprj] BIT,
    [DescrAjusteOrcamentoPOC_mpprj] VARCHAR(255),
    [ValLimiteMajoracao_mpprj] NUMERIC(18,6),
    [PorcMajoracao_mpprj] NUMERIC(18,15),
    PRIMARY KEY ([Num_mpprj])
);
CREATE TABLE [ModVenParcela] (
    [NumMven_MvPar] INT,
    [Num_MvPar] INT,
    [TipoPar_MvPar] VARCHAR(3),
    [Qtde_MvPar] INT,
    [Reajuste_MvPar] VARCHAR(5),
    [PlanoIdx_MvPar] INT,
    [Juros_MvPar] NUMERIC(18,15),
    [Amortizacao_MvPar] SMALLINT,
    [PossuiCorrecao_MvPar] TINYINT,
    [Frequencia_MvPar] VARCHAR(5),
    [PorcParc_MvPar] NUMERIC(18,6),
    [DtJurosComJuros_MvPar] TINYINT,
    [DataIniParc_MvPar] DATETIME,
    [BuscaDtContrParc_MvPar] TINYINT,
    [DataIniReaj_MvPar] DATETIME,
    [BuscaDtContrReaj_MvPar] TINYINT,
    [TipoValor_MvPar] BIT,
    [QtdeParcelaCalculado_MvPar] BIT,
    [DataIniJuros_MvPar] DATETIME,
    [BuscaDtContrJuros_MvPar] TINYINT,
    [PorcSegJuros_MvPar] NUMERIC(18,15),
    [DataSegJuros_MvPar] DATETIME,
    [CarenciaAtraso_mvpar] SMALLINT,
    [CarenciaAtrasoCorrecao_mvpar] SMALLINT,
    [CobrarJurosProRata_mvpar] SMALLINT,
    [QtdDifMesesDtContrReaj_MvPar] INT,
    [QtdDifMesesDtContrJuros_MvPar] INT,
    [QtdDifMesesDtContrParc_MvPar] INT,
    [CobrarJurosProRataPrimeiroMes_MvPar] BIT,
    [Competencia_MvPar] TINYINT,
    [TipoParcContrato_MvPar] TINYINT,
    [NumCtp_MvPar] INT,
    [OrigemCusta_MvPar] TINYINT,
    [CobrarMulta_MvPar] TINYINT,
    [CobrarJurosAtr_MvPar] TINYINT,
    [CobrarTxAdm_MvPar] TINYINT,
    [CobrarImposto_MvPar] TINYINT,
    [CobrarCorrecao_MvPar] TINYINT,
    [CobrarCPMF_MvPar] TINYINT,
    [RepassarLocador_MvPar] TINYINT,
    [BegEndParc_MvPar] TINYINT,
    PRIMARY KEY ([NumMven_MvPar], [Num_MvPar])
);
CREATE TABLE [ModeloVenda] (
    [Num_Mven] INT,
    [Descricao_Mven] VARCHAR(75),
    [GerarResiduo_MVen] TINYINT,
    [ReajusteAnual_Mven] TINYINT,
    [CorrecaoAtr_Mven] TINYINT,
    [RetroagirIdx_Mven] SMALLINT,
    [JurContrato_Mven] TINYINT,
    [CorrecaoProRata_Mven] TINYINT,
    [Adiantamento_Mven] TINYINT,
    [Multa_Mven] NUMERIC(18,6),
    [Juros_Mven] NUMERIC(18,15),
    [CarenciaAtraso_Mven] SMALLINT,
    [PlanoIndexador_Mven] TINYINT,
    [UsrCad_Mven] VARCHAR(8),
    [DataCad_Mven] DATETIME,
    [Atinat_Mven] TINYINT,
    [AniversarioContr_Mven] TINYINT,
    [CobrarTaxaBol_Mven] TINYINT,
    [CapProvisaoCurto_Mven] VARCHAR(30),
    [CapProvisaoLongo_Mven] VARCHAR(30),
    [CarenciaAtrasoCorrecao_Mven] SMALLINT,
    [AntecipaCorrecao_Mven] TINYINT,
    [CobrarJurosRecPosChave_Mven] TINYINT,
    [MultaFracionada_Mven] BIT,
    [AntecipaJurosLinear_mven] BIT,
    [PeriodoMesReajuste_Mven] SMALLINT,
    [ZerarCorrecaoNegativa_Mven] BIT,
    [JuroAtrasoMensal_mven] BIT,
    [CorrecaoCrescente_Mven] BIT,
    [CorrecaoAtrasoPerson_mven] BIT,
    [DiaRepasse_Mven] TINYINT,
    [Anexos_mven] TINYINT,
    [PendAprov_mven] BIT,
    [JurosAnual_Mven] TINYINT,
    [PeriodoMesJuros_Mven] SMALLINT,
    [BuscaDtContrDataBaseResiduo_mven] TINYINT,
    [DataBaseResiduo_mven] DATETIME,
    [QtdDifMesesDataBaseResiduo_mven] INT,
    [AnteciparCorrecaoProxPer_Mven] BIT,
    [HistLancVenda_mven] VARCHAR(500),
    [HistLancRecebidas_mven] VARCHAR(500),
    [HistLancProvJurosCorre_mven] VARCHAR(500),
    [HistLancImposto_mven] VARCHAR(500),
    [CobrarHonorario_Mven] BIT,
    [PercentHonorario_Mven] NUMERIC(18,2),
    [TipoContrato_Mven] TINYINT,
    [MetodoAmortizacao_Mven] TINYINT,
    [IndicePrecoPreObra_Mven] TINYINT,
    [IndicePrecoPosObra_Mven] TINYINT,
    [JurosAnualPercent_Mven] NUMERIC(18,15),
    [AplicacaoJuros_Mven] TINYINT,
    PRIMARY KEY ([Num_Mven])
);
CREATE TABLE [NotaFiscalEntElet] (
    [Empresa_nfee] SMALLINT,
    [NumNfe_nfee] INT,
    [ObsCancelamentoNFe_nfee] VARCHAR(255),
    [NaturezaOperacaoNFe_nfee] VARCHAR(60),
    [ObsNFe_nfee] NTEXT,
    [Situacao_nfee] TINYINT,
    [Protocolo_nfee] VARCHAR(20),
    [CRT_nfee] TINYINT,
    [ArquivoXML_nfee] NTEXT,
    [ProtocoloCancelamento_nfee] VARCHAR(20),
    [ArquivoCanceladoXML_nfee] NTEXT,
    [NumSeqCancelamentoNFe_nfee] TINYINT,
    PRIMARY KEY ([Empresa_nfee], [NumNfe_nfee])
);
CREATE TABLE [NotaFiscalEntTotalProduto] (
    [Empresa_nfetp] SMALLINT,
    [NumNfe_nfetp] INT,
    [ValTotProd_nfetp] NUMERIC(18,6),
    [ValBaseIcms_nfetp] NUMERIC(18,6),
    [ValIcms_nfetp] NUMERIC(18,6),
    [ValBaseIcmsSub_nfetp] NUMERIC(18,6),
    [ValIcmsSub_nfetp] NUMERIC(18,6),
    [ValFrete_nfetp] NUMERIC(18,6),
    [ValSeguro_nfetp] NUMERIC(18,6),
    [ValIpi_nfetp] NUMERIC(18,6),
    [SomaTotNFIcmsSub_nfetp] BIT,
    [IncideIcmsFrete_nfetp] BIT,
    [SomaTotNfFrete_nfetp] BIT,
    [IncideIcmsSeguro_nfetp] BIT,
    [SomaTotNfSeguro_nfetp] BIT,
    [IncideIcmsDespAcess_nfetp] BIT,
    [SomaTotNfDespAcess_nfetp] BIT,
    [ValDesconto_nfetp] NUMERIC(18,6),
    [ValDespAcess_nfetp] NUMERIC(18,6),
    [ValBaseIPI_nfetp] NUMERIC(18,6),
    [ValBasePisCredito_nfetp] NUMERIC(18,6),
    [ValPisCredito_nfetp] NUMERIC(18,6),
    [ValBaseCofinsCredito_nfetp] NUMERIC(18,6),
    [ValCofinsCredito_nfetp] NUMERIC(18,6),
    [IncideIPIFrete_nfetp] BIT,
    [IncideIPISeguro_nfetp] BIT,
    [IncideIPIDespAcess_nfetp] BIT,
    [IncideIPIDesconto_nfetp] BIT,
    [ValBaseCBSIBS_nfetp] NUMERIC(18,2),
    [ValCBS_nfetp] NUMERIC(18,2),
    [ValIBSUF_nfetp] NUMERIC(18,2),
    [ValIBSMunicipio_nfetp] NUMERIC(18,2),
    [NumCimpCBS_nfetp] INT,
    [NumCimpIBSUF_nfetp] INT,
    [NumCimpIBSMun_nfetp] INT,
    [CodImpostoCBS_nfetp] VARCHAR(10),
    [CodImpostoIBSUF_nfetp] VARCHAR(10),
    [CodImpostoIBSMun_nfetp] VARCHAR(10),
    PRIMARY KEY ([Empresa_nfetp], [NumNfe_nfetp])
);
CREATE TABLE [NotaFiscalTotalProduto] (
    [Empresa_nftp] SMALLINT,
    [NumNf_nftp] INT,
    [ValTotProd_nftp] NUMERIC(18,6),
    [ValBaseIcms_nftp] NUMERIC(18,6),
    [ValIcms_nftp] NUMERIC(18,6),
    [ValBaseIcmsSub_nftp] NUMERIC(18,6),
    [ValIcmsSub_nftp] NUMERIC(18,6),
    [ValFrete_nftp] NUMERIC(18,6),
    [ValSeguro_nftp] NUMERIC(18,6),
    [ValDespAcess_nftp] NUMERIC(18,6),
    [ValIpi_nftp] NUMERIC(18,6),
    [SomaTotNFIcmsSub_nftp] BIT,
    [IncideIcmsFrete_nftp] BIT,
    [SomaTotNfFrete_nftp] BIT,
    [IncideIcmsSeguro_nftp] BIT,
    [SomaTotNfSeguro_nftp] BIT,
    [IncideIcmsDespAcess_nftp] BIT,
    [SomaTotNfDespAcess_nftp] BIT,
    [ValDesconto_nftp] NUMERIC(18,6),
    [ValBaseIPI_nftp] NUMERIC(18,6),
    [ValBasePisDebito_nftp] NUMERIC(18,6),
    [ValPisDebito_nftp] NUMERIC(18,6),
    [ValBaseCofinsDebito_nftp] NUMERIC(18,6),
    [ValCofinsDebito_nftp] NUMERIC(18,6),
    [IncideIPIFrete_nftp] BIT,
    [IncideIPISeguro_nftp] BIT,
    [IncideIPIDespAcess_nftp] BIT,
    [IncideIPIDesconto_nftp] BIT,
    [ValICMSUFDest_nftp] NUMERIC(18,6),
    [ValICMSDiferido_nftp] NUMERIC(18,6),
    [ValCMSDesonerado_nftp] NUMERIC(18,6),
    [ValBaseCBSIBS_nftp] NUMERIC(18,2),
    [ValCBS_nftp] NUMERIC(18,2),
    [ValIBSUF_nftp] NUMERIC(18,2),
    [ValIBSMunicipio_nftp] NUMERIC(18,2),
    PRIMARY KEY ([Empresa_nftp], [NumNf_nftp])
);
CREATE TABLE [NotaFiscalTotalServico] (
    [Empresa_nfts] SMALLINT,
    [NumNf_nfts] INT,
    [ValTotServ_nfts] NUMERIC(18,6),
    [ISSNota_nfts] SMALLINT,
    [PorcBaseCalculoISS_nfts] NUMERIC(18,6),
    [ValBaseCalculoISS_nfts] NUMERIC(18,6),
    [PorcISS_nfts] NUMERIC(18,6),
    [OrigemBaseCalcISS_nfts] TINYINT,
    [ValISS_nfts] NUMERIC(18,6),
    [DeduzirNfISS_nfts] BIT,
    [PorcBaseCalculoIRRF_nfts] NUMERIC(18,6),
    [ValBaseCalculoIRRF_nfts] NUMERIC(18,6),
    [PorcIRRF_nfts] NUMERIC(18,6),
    [OrigemBaseCalcIRRF_nfts] TINYINT,
    [ValIRRF_nfts] NUMERIC(18,6),
    [DeduzirNfIRRF_nfts] BIT,
    [PorcBaseCalculoPIS_nfts] NUMERIC(18,6),
    [ValBaseCalculoPIS_nfts] NUMERIC(18,6),
    [PorcPIS_nfts] NUMERIC(18,6),
    [OrigemBaseCalcPIS_nfts] TINYINT,
    [ValPIS_nfts] NUMERIC(18,6),
    [DeduzirNfPIS_nfts] BIT,
    [PorcBaseCalculoCOFINS_nfts] NUMERIC(18,6),
    [ValBaseCalculoCOFINS_nfts] NUMERIC(18,6),
    [PorcCOFINS_nfts] NUMERIC(18,6),
    [OrigemBaseCalcCOFINS_nfts] TINYINT,
    [ValCOFINS_nfts] NUMERIC(18,6),
    [DeduzirNfCOFINS_nfts] BIT,
    [PorcBaseCalculoCSSL_nfts] NUMERIC(18,6),
    [ValBaseCalculoCSSL_nfts] NUMERIC(18,6),
    [PorcCSSL_nfts] NUMERIC(18,6),
    [OrigemBaseCalcCSSL_nfts] TINYINT,
    [ValCSSL_nfts] NUMERIC(18,6),
    [DeduzirNfCSSL_nfts] BIT,
    [PorcBaseCalculoINSS_nfts] NUMERIC(18,6),
    [ValBaseCalculoINSS_nfts] NUMERIC(18,6),
    [PorcINSS_nfts] NUMERIC(18,6),
    [OrigemBaseCalcINSS_nfts] TINYINT,
    [ValINSS_nfts] NUMERIC(18,6),
    [DeduzirNfINSS_nfts] BIT,
    [ValBenSociais_nfts] NUMERIC(18,6),
    [ValDesconto_nfts] NUMERIC(18,6),
    [IncideDescTotServ_nfts] BIT,
    [CodImpostoIRRF_nfts] VARCHAR(10),
    [CodImpostoPIS_nfts] VARCHAR(10),
    [CodImpostoCOFINS_nfts] VARCHAR(10),
    [CodImpostoCSSL_nfts] VARCHAR(10),
    [CodImpostoINSS_nfts] VARCHAR(10),
    [CodImpostoISS_nfts] VARCHAR(10),
    [ValParcDeduzirIRRF_nfts] NUMERIC(18,6),
    [ValBasePisDebito_nfts] NUMERIC(18,6),
    [ValPisDebito_nfts] NUMERIC(18,6),
    [ValBaseCofinsDebito_nfts] NUMERIC(18,6),
    [ValCofinsDebito_nfts] NUMERIC(18,6),
    [PorcISSRetido_nfts] NUMERIC(18,6),
    [ValISSRetido_nfts] NUMERIC(18,6),
    [NumCimpISS_nfts] INT,
    [NumCimpIRRF_nfts] INT,
    [NumCimpPIS_nfts] INT,
    [NumCimpCOFINS_nfts] INT,
    [NumCimpCSLL_nfts] INT,
    [NumCimpINSS_nfts] INT,
    [PorcCBS_nfts] NUMERIC(18,15),
    [PorcCBSEfetiva_nfts] NUMERIC(18,15),
    [PorcIBSUF_nfts] NUMERIC(18,15),
    [PorcIBSUFEfetiva_nfts] NUMERIC(18,15),
    [PorcIBSMunicipio_nfts] NUMERIC(18,15),
    [PorcIBSMunicipioEfetiva_nfts] NUMERIC(18,15),
    [ValBaseCBSIBS_nfts] NUMERIC(18,2),
    [ValCBS_nfts] NUMERIC(18,2),
    [ValIBSUF_nfts] NUMERIC(18,2),
    [ValIBSMunicipio_nfts] NUMERIC(18,2),
    [PorcentReducaoCBS_nfts] NUMERIC(18,15),
    [PorcentReducaoIBS_nfts] NUMERIC(18,15),
    PRIMARY KEY ([Empresa_nfts], [NumNf_nfts])
);
CREATE TABLE [NotasFiscais] (
    [Empresa_nf] SMALLINT,
    [Serie_nf] VARCHAR(5),
    [Tipo_nf] SMALLINT,
    [Status_nf] SMALLINT,
    [IESubst_nf] VARCHAR(30),
    [DataEmis_nf] DATETIME,
    [DataSaiEnt_nf] DATETIME,
    [CodPes_nf] INT,
    [PracaPgto_nf] VARCHAR(50),
    [UfPgto_nf] VARCHAR(5),
    [ValorTotNota_nf] NUMERIC(18,6),
    [Especie_nf] VARCHAR(2),
    [Usuario_nf] VARCHAR(8),
    [Obs_nf] VARCHAR(5000),
    [CondPgto_nf] VARCHAR(30),
    [CodFisc_nf] VARCHAR(10),
    [CodServAux_nf] VARCHAR(20),
    [DataCad_nf] DATETIME,
    [EmpresaEscr_nf] SMALLINT,
    [Num_nf] INT,
    [NumCid_nf] INT,
    [NumNfAux_nf] VARCHAR(20),
    [NfEletronica_nf] BIT,
    [IndPag_nf] TINYINT,
    [CNAE_nf] VARCHAR(8),
    [RetiradaDif_nf] BIT,
    [EntregaDif_nf] BIT,
    [EspecieAux_nf] VARCHAR(10),
    [SerieAux_nf] VARCHAR(5),
    [SituacaoAux_nf] VARCHAR(1),
    [NumFinalAux_nf] VARCHAR(8),
    [NumPagLivroAux_nf] VARCHAR(100),
    [ObejtoIsentoAux_nf] VARCHAR(5),
    [NumMnf_nf] INT,
    [NaturezaOperacaoAux_nf] VARCHAR(2),
    [NumRPS_nf] VARCHAR(20),
    [Estrangeiro_nf] BIT,
    [SPEDPisCofins_nf] BIT,
    [NumNfle_nf] INT,
    [IncidenciaTributaria_nf] SMALLINT,
    [NumRPSPrefeitura_nf] VARCHAR(20),
    [NumCsf_nf] INT,
    [EnviarSPEDReinf_nf] BIT,
    [CodigoTtsr_nf] VARCHAR(9),
    [Obra_nf] VARCHAR(5),
    [MeioPagamento_nf] VARCHAR(2),
    [TipoContribuinteICMS_nf] TINYINT,
    [ConsumidorFinal_nf] BIT,
    [DescrMeioPagamento_nf] VARCHAR(60),
    [Origem_nf] TINYINT,
    [CodigoNbs_nf] VARCHAR(9),
    [CodigoTctn_nf] VARCHAR(6),
    [CodPesIntermediario_nf] INT,
    PRIMARY KEY ([Empresa_nf], [Num_nf])
);
CREATE TABLE [OrdemCompra] (
    [Empresa_Ocp] SMALLINT,
    [Obra_Ocp] VARCHAR(5),
    [NumeroOC_Ocp] INT,
    [CodForn_Ocp] INT,
    [DataGer_Ocp] DATETIME,
    [Usuario_Ocp] VARCHAR(8),
    [ObsPag_Ocp] VARCHAR(300),
    [EndPag_Ocp] VARCHAR(150),
    [ObsEntreg_Ocp] VARCHAR(300),
    [EndEntr_Ocp] VARCHAR(150),
    [Contato_Ocp] VARCHAR(30),
    [Tipo_Ocp] TINYINT,
    [EmpPaga_Ocp] INT,
    [EmpFatura_Ocp] INT,
    [Desc_Ocp] NUMERIC(18,6),
    [TipoPgto_Ocp] TINYINT,
    [TemFrete_Ocp] INT,
    [TipoEndPag_Ocp] TINYINT,
    [TipoEndEntr_Ocp] TINYINT,
    [NumCot_Ocp] INT,
    [Origem_Ocp] TINYINT,
    [Obs_Ocp] NTEXT,
    [TransfCusto_Ocp] TINYINT,
    [Anexos_Ocp] TINYINT,
    [CasaDecQtde_Ocp] TINYINT,
    [CasaDecPreco_Ocp] TINYINT,
    [NumAc_Ocp] INT,
    [StatusEnvio_Ocp] TINYINT,
    [DataEnvioEmail_Ocp] DATETIME,
    [EMailFornecedor_Ocp] VARCHAR(100),
    [QuemConfReceb_Ocp] VARCHAR(50),
    [DataConfReceb_Ocp] DATETIME,
    [QtdeDiasEntreg_Ocp] INT,
    [StatusConfForn_Ocp] TINYINT,
    [ObsConfForn_Ocp] VARCHAR(250),
    PRIMARY KEY ([Empresa_Ocp], [NumeroOC_Ocp], [Obra_Ocp])
);
CREATE TABLE [ParametroCobranca] (
    [Empresa_pcb] SMALLINT,
    [Num_pcb] INT,
    [Anexos_pcb] TINYINT,
    [Descr_pcb] VARCHAR(100),
    [NumeroBanco_pcb] SMALLINT,
    [ContaBanco_pcb] VARCHAR(20),
    [AtInat_pcb] TINYINT,
    [BancoCbc_pcb] SMALLINT,
    [TipoCobrancaCbc_pcb] TINYINT,
    [CarteiraCbc_pcb] VARCHAR(6),
    [UsrCad_pcb] VARCHAR(8),
    [DataCad_pcb] DATETIME,
    [CobCompartilhada_pcb] BIT,
    [Config01_pcb] VARCHAR(500),
    [Config02_pcb] VARCHAR(500),
    [Config03_pcb] VARCHAR(500),
    [Config04_pcb] VARCHAR(500),
    [Config05_pcb] VARCHAR(500),
    [Config06_pcb] VARCHAR(500),
    [Config07_pcb] VARCHAR(500),
    [Config08_pcb] VARCHAR(500),
    [GeraArqAux_pcb] BIT,
    [ImprimirBoleto_pcb] BIT,
    [NumMensMbl_pcb] TINYINT,
    [NumMensImpMbl_pcb] TINYINT,
    [EmpAlterRemessa_pcb] SMALLINT,
    [CedenteRemessa_pcb] VARCHAR(150),
    [Config09_pcb] VARCHAR(500),
    [Config10_pcb] VARCHAR(500),
    [Config11_pcb] VARCHAR(500),
    [Config12_pcb] VARCHAR(500),
    [UsarIntermediarioDigital_pcb] BIT,
    [BoletoHibrido_pcb] BIT,
    PRIMARY KEY ([Empresa_pcb], [Num_pcb])
);
CREATE TABLE [ParcProcIntegracao] (
    [Empresa_Proc] SMALLINT,
    [Num_Proc] INT,
    [Obra_Proc] VARCHAR(5),
    [NumParc_Proc] SMALLINT,
    [DtVencParc_Proc] DATETIME,
    [DtPagParc_Proc] DATETIME,
    [ValorParc_Proc] NUMERIC(18,6),
    [ProvParc_Proc] TINYINT,
    [ChqNome_Proc] VARCHAR(150),
    [AcrescParc_Proc] NUMERIC(18,6),
    [DescParc_Proc] NUMERIC(18,6),
    [ObsPag_Proc] VARCHAR(300),
    [ObsEntreg_Proc] VARCHAR(300),
    [ObraFisc_Proc] VARCHAR(5),
    [EndEntr_Proc] VARCHAR(150),
    [EndPag_Proc] VARCHAR(150),
    [HistLanc_Proc] VARCHAR(500),
    [CategMovFin_Proc] VARCHAR(5),
    [HistLancPago_Proc] VARCHAR(500),
    [UsrConfDt_Proc] VARCHAR(8),
    [UsrConfVl_Proc] VARCHAR(8),
    [UsrConfQdade_Proc] VARCHAR(8),
    [Banco_Proc] INT,
    [Conta_Proc] VARCHAR(20),
    [TipoChq_Proc] VARCHAR(20),
    [EspecieDoc_proc] VARCHAR(2),
    [FormaPgto_proc] VARCHAR(5),
    [TipoPgto_proc] TINYINT,
    [CodigoBarra_proc] VARCHAR(54),
    [ConvenioConta_Proc] VARCHAR(25),
    [CodPesNovoBeneficiario_proc] INT,
    [PixCopiaCola_proc] VARCHAR(256),
    [PixTxid_proc] VARCHAR(36),
    PRIMARY KEY ([Empresa_Proc], [NumParc_Proc], [Num_Proc], [Obra_Proc])
);
CREATE TABLE [PendenciaFinanceiraHCMRateio] (
    [Num_pfhr] INT IDENTITY(1,1),
    [NumPfh_pfhr] INT,
    [DhiPen_pfhr] NUMERIC(14,6),
    [TipTit_pfhr] VARCHAR(3),
    [CodFor_pfhr] INT,
    [CodRat_pfhr] INT,
    [CodCcu_pfhr] VARCHAR(18),
    [CodPrj_pfhr] INT,
    [CodFas_pfhr] SMALLINT,
    [CodRed_pfhr] INT,
    [CtaFin_pfhr] INT,
    [TipTis_pfhr] VARCHAR(3),
    [CodCif_pfhr] SMALLINT,
    [CodTrs_pfhr] VARCHAR(5),
    [SerNfi_pfhr] VARCHAR(3),
    [VncTit_pfhr] DATETIME,
    [TipCol_pfhr] SMALLINT,
    [NumCad_pfhr] INT,
    [CodCal_pfhr] INT,
    [IniPer_pfhr] DATETIME,
    [IniFer_pfhr] DATETIME,
    [DatDem_pfhr] DATETIME,
    [CodDep_pfhr] SMALLINT,
    [CodSin_pfhr] SMALLINT,
    [RatGps_pfhr] INT,
    [StsOpr_pfhr] VARCHAR(1),
    [TipAgr_pfhr] VARCHAR(1),
    [CodNtg_pfhr] SMALLINT,
    [ValRat_pfhr] NUMERIC(15,2),
    [NumTit_pfhr] VARCHAR(30),
    [OriGps_pfhr] SMALLINT,
    [CodOem_pfhr] INT,
    [DatEnt_pfhr] DATETIME,
    [DatEmi_pfhr] DATETIME,
    [ModPag_pfhr] VARCHAR(1),
    [FilSap_pfhr] INT,
    [TipCif_pfhr] SMALLINT,
    [CodUsu_pfhr] BIGINT,
    [UsrCad_pfhr] VARCHAR(8),
    [DtCad_pfhr] DATETIME,
    [Status_pfhr] TINYINT,
    [LogErros_pfhr] TEXT,
    [Anexos_pfhr] TINYINT,
    PRIMARY KEY ([Num_pfhr])
);
CREATE TABLE [Parc_Proc] (
    [Empresa_proc] SMALLINT,
    [Obra_Proc] VARCHAR(5),
    [Num_Proc] INT,
    [NumParc_Proc] SMALLINT,
    [DtVencParc_Proc] DATETIME,
    [DtPagParc_Proc] DATETIME,
    [ValorParc_Proc] NUMERIC(18,6),
    [ProvParc_Proc] TINYINT,
    [VlDocFisc_Proc] NUMERIC(18,6),
    [StatusParc_proc] TINYINT,
    [BanContParc_proc] SMALLINT,
    [Conta_Proc] VARCHAR(20),
    [TipopagParc_proc] VARCHAR(15),
    [PrioParc_Proc] TINYINT,
    [UsrConfDt_Proc] VARCHAR(8),
    [UsrConfVl_Proc] VARCHAR(8),
    [UsrConfQdade_Proc] VARCHAR(8),
    [UsrConfEmiss_Proc] VARCHAR(8),
    [Conf_Proc] VARCHAR(5),
    [ConfEmissao_Proc] TINYINT,
    [TipoChq_Proc] VARCHAR(20),
    [ChqNome_Proc] VARCHAR(150),
    [AcrescParc_Proc] NUMERIC(18,6),
    [DescParc_Proc] NUMERIC(18,6),
    [DocEntreg_Proc] TINYINT,
    [DataConfDt_Proc] DATETIME,
    [DataConfVl_Proc] DATETIME,
    [DataConfQdade_Proc] DATETIME,
    [CodigoBarra_Proc] VARCHAR(54),
    [StatusBoleto_Proc] TINYINT,
    [Grupo_Proc] VARCHAR(3),
    [DocFiscal_Proc] VARCHAR(20),
    [ObsPag_Proc] VARCHAR(400),
    [ObsEntreg_Proc] VARCHAR(400),
    [DtDocFisc_Proc] DATETIME,
    [DtEnvio_Proc] DATETIME,
    [AgCedente_Proc] VARCHAR(30),
    [CodigoCedente_Proc] VARCHAR(30),
    [NossoNumero_Proc] VARCHAR(30),
    [ObraFisc_Proc] VARCHAR(5),
    [EndEntr_Proc] VARCHAR(150),
    [EndPag_Proc] VARCHAR(150),
    [NumReg_Proc] SMALLINT,
    [HistLanc_Proc] VARCHAR(500),
    [CategMovFin_Proc] VARCHAR(5),
    [HistLancPago_Proc] VARCHAR(500),
    [ConvenioConta_Proc] VARCHAR(25),
    [DataAprovEmissao_proc] DATETIME,
    [UsrAprovEmissao_proc] VARCHAR(8),
    [DataInicioCorrecao_Proc] DATETIME,
    [IndiceReajuste_proc] VARCHAR(5),
    [EnviadoComoRiscoSacado_proc] BIT,
    [CodPesNovoBeneficiario_proc] INT,
    [PixCopiaCola_Proc] VARCHAR(256),
    [PixTxid_Proc] VARCHAR(36),
    PRIMARY KEY ([Empresa_proc], [NumParc_Proc], [Num_Proc], [Obra_Proc])
);
CREATE TABLE [Patrimonio] (
    [Num_Pat] INT IDENTITY(1,1),
    [Empresa_Pat] SMALLINT,
    [Obra_Pat] VARCHAR(5),
    [NumProc_Pat] INT,
    [CodIns_Pat] VARCHAR(10),
    [CodPat_Pat] VARCHAR(40),
    [DataAquis_Pat] DATETIME,
    [PrecoLoc_Pat] NUMERIC(18,6),
    [CodDeprec_Pat] VARCHAR(100),
    [TempoMinLoc_Pat] SMALLINT,
    [Status_Pat] TINYINT,
    [Anexos_Pat] TINYINT,
    [UsrFurt_Pat] VARCHAR(8),
    [DataCadFurt_Pat] DATETIME,
    [ObsFurt_Pat] NTEXT,
    [CodMarca_Pat] VARCHAR(30),
    [CapDep_Pat] VARCHAR(30),
    [DataVenda_Pat] DATETIME,
    [DataDescarte_Pat] DATETIME,
    [UsrVenda_Pat] VARCHAR(8),
    [UsrDescarte_Pat] VARCHAR(8),
    [CodLocArm_Pat] VARCHAR(10),
    [Complemento_Pat] VARCHAR(150),
    [CodEstCons_Pat] VARCHAR(10),
    [ValPrecoUnit_Pat] NUMERIC(18,6),
    [CapFinal_Pat] VARCHAR(30),
    [IndUtilizacaoBem_pat] TINYINT,
    [PrecoLocImprodutivo_Pat] NUMERIC(18,6),
    [NumVen_Pat] INT,
    [ValorVen_Pat] NUMERIC(18,6),
    [DataAlt_Pat] DATETIME,
    [UsrAlt_Pat] VARCHAR(8),
    [AprovDesap_Pat] TINYINT,
    [DataAprov_Pat] DATETIME,
    [UsrAprov_Pat] VARCHAR(8),
    [Peso_Pat] NUMERIC(18,6),
    [Altura_Pat] NUMERIC(18,6),
    [Largura_Pat] NUMERIC(18,6),
    [Depreciar_Pat] BIT,
    [NumMscPlc_Pat] SMALLINT,
    [AnoPlc_Pat] SMALLINT,
    [ContaPlc_Pat] VARCHAR(25),
    [ItemEssencial_pat] BIT,
    PRIMARY KEY ([Num_Pat])
);
CREATE TABLE [PendenciaFinanceiraHCM] (
    [Num_pfh] INT IDENTITY(1,1),
    [NumIefh_pfh] INT,
    [EmpresaHCM_pfh] SMALLINT,
    [DhiPen_pfh] NUMERIC(14,6),
    [TipTit_pfh] VARCHAR(3),
    [CodFor_pfh] INT,
    [TipTis_pfh] VARCHAR(3),
    [CodCif_pfh] SMALLINT,
    [CodTrs_pfh] VARCHAR(5),
    [SerNfi_pfh] VARCHAR(3),
    [VncTit_pfh] DATETIME,
    [ValTit_pfh] NUMERIC(14,6),
    [TipCol_pfh] SMALLINT,
    [NumCad_pfh] INT,
    [CodCal_pfh] INT,
    [TipCal_pfh] SMALLINT,
    [IniPer_pfh] DATETIME,
    [IniFer_pfh] DATETIME,
    [DatDem_pfh] DATETIME,
    [CodDep_pfh] SMALLINT,
    [CodSin_pfh] SMALLINT,
    [RatGps_pfh] INT,
    [ObsTit_pfh] VARCHAR(300),
    [StsOpr_pfh] VARCHAR(1),
    [TipAgr_pfh] VARCHAR(1),
    [CodRed_pfh] INT,
    [CtaFin_pfh] INT,
    [CodNtg_pfh] SMALLINT,
    [CodCcu_pfh] VARCHAR(18),
    [CodRat_pfh] INT,
    [OriGps_pfh] SMALLINT,
    [CodOem_pfh] INT,
    [DatEnt_pfh] DATETIME,
    [DatEmi_pfh] DATETIME,
    [ModPag_pfh] VARCHAR(1),
    [FilSap_pfh] INT,
    [GruCon_pfh] VARCHAR(3),
    [CodRec_pfh] SMALLINT,
    [TitTer_pfh] INT,
    [CodUsu_pfh] BIGINT,
    [CodBan_pfh] SMALLINT,
    [CodAge_pfh] INT,
    [NumTit_pfh] VARCHAR(30),
    [IdProc_pfh] VARCHAR(100),
    [TipOpe_pfh] SMALLINT,
    [UsrCad_pfh] VARCHAR(8),
    [DtCad_pfh] DATETIME,
    [Status_pfh] TINYINT,
    [LogErros_pfh] TEXT,
    [Anexos_pfh] TINYINT,
    [Empresa_pfh] SMALLINT,
    [FilialHCM_pfh] INT,
    [StatusTituloHCM_pfh] TINYINT,
    PRIMARY KEY ([Num_pfh])
);
CREATE TABLE [PesFis] (
    [Cod_pf] INT,
    [Lotacao_pf] VARCHAR(50),
    [Cargo_pf] VARCHAR(90),
    [Dtadm_pf] DATETIME,
    [Corresp_pf] TINYINT,
    [Estciv_pf] TINYINT,
    [Doc_pf] VARCHAR(15),
    [Tdoc_pf] VARCHAR(10),
    [Dtdoc_pf] DATETIME,
    [Sexo_pf] TINYINT,
    [Nacion_pf] VARCHAR(15),
    [Numdep_pf] TINYINT,
    [Pai_pf] VARCHAR(150),
    [Dtpai_pf] DATETIME,
    [Mae_pf] VARCHAR(150),
    [Dtmae_pf] DATETIME,
    [Naturalid_pf] VARCHAR(40),
    [CodNacao_pf] VARCHAR(5),
    [CodGrau_pf] VARCHAR(2),
    [CodRaca_pf] VARCHAR(2),
    [CodSMil_pf] VARCHAR(2),
    [UfNasc_pf] VARCHAR(5),
    [CidadeNat_pf] INT,
    [FatorRH_pf] VARCHAR(3),
    [RegCasamento_pf] TINYINT,
    [Cdi_pf] VARCHAR(12),
    [NumPro_pf] INT,
    [UniaoEstavel_pf] BIT,
    [DetalhaNacao_pf] TINYINT,
    [CodNacaoOrigem_pf] VARCHAR(5),
    [CodMunicNasc_pf] INT,
    [IndicativoFiscal_pf] TINYINT,
    [FormaTributacao_pf] VARCHAR(2),
    PRIMARY KEY ([Cod_pf])
);
CREATE TABLE [PixTransacaoCob] (
    [Id_Ptc] BIGINT IDENTITY(1,1),
    [Txid_Ptc] VARCHAR(36),
    [NumRevisao_Ptc] SMALLINT,
    [EmpresaPixEmissor_ptc] SMALLINT,
    [BancoPixEmissor_ptc] SMALLINT,
    [ContaPixEmissor_ptc] VARCHAR(20),
    [ChavePixEmissor_ptc] VARCHAR(77),
    [UsrCad_ptc] VARCHAR(8),
    [DataCriacao_ptc] DATETIME,
    [StatusPixCob_Ptc] SMALLINT,
    [UrlPayloadLocation_Ptc] VARCHAR(77),
    [JsonRegistro_Ptc] TEXT,
    [Endtoendid_Ptc] VARCHAR(35),
    [ValorPago_Ptc] NUMERIC(18,6),
    [DataHoraPagamento_Ptc] DATETIME,
    [InfoPagador_Ptc] VARCHAR(140),
    [CpfCnpjPagador_Ptc] VARCHAR(14),
    [NomePagador_Ptc] VARCHAR(200),
    [DataCancelamento_Ptc] DATETIME,
    [UsrCancelamento_Ptc] VARCHAR(8),
    [DataVencimento_Ptc] DATETIME,
    [ExpiracaoSegundos_Ptc] BIGINT,
    [ClienteVen_Ptc] INT,
    [DataCriacaoShort_Ptc] DATETIME,
    [QRCodeBase64_Ptc] TEXT,
    [ValorTotalCob_Ptc] NUMERIC(18,6),
    [NumPadraoCob_Ptc] INT,
    [DescricaoInfoAdicionais_Ptc] TEXT,
    [PixCopiaCola_Ptc] VARCHAR(999),
    [JsonRetornoPagamento_Ptc] TEXT,
    [DataCalculo_Ptc] DATETIME,
    [TipoTransacao_Ptc] BIT,
    PRIMARY KEY ([Id_Ptc])
);
CREATE TABLE [PlanVenProd] (
    [Empresa_pv] SMALLINT,
    [Obra_pv] VARCHAR(5),
    [Mes_pv] DATETIME,
    [Prod_pv] INT,
    [Contrato_pv] INT,
    [Plano_pv] VARCHAR(6),
    [NVen_pv] INT,
    [DtVen_pv] DATETIME,
    [Qdade_pv] NUMERIC(18,6),
    [Preco_pv] NUMERIC(18,6),
    [QtdeVen_pv] NUMERIC(18,6),
    [ObraSi_pv] VARCHAR(5),
    [InsumoSI_pv] VARCHAR(10),
    [Anexos_pv] TINYINT,
    [UsrCad_pv] VARCHAR(8),
    [DataCad_pv] DATETIME,
    [EmpresaSi_pv] SMALLINT,
    [NumVenda_pv] INT,
    [Status_pv] TINYINT,
    PRIMARY KEY ([Contrato_pv], [DtVen_pv], [Empresa_pv], [Mes_pv], [NVen_pv], [Obra_pv], [Plano_pv], [Prod_pv])
);
CREATE TABLE [Planilha] (
    [Empresa_pla] SMALLINT,
    [Obra_pla] VARCHAR(5),
    [NumOrca_pla] INT,
    [Serv_pla] VARCHAR(10),
    [Item_pla] VARCHAR(50),
    [Descr_pla] VARCHAR(255),
    [Unid_pla] VARCHAR(5),
    [Prodeq_pla] NUMERIC(18,6),
    [Custo_pla] VARCHAR(1),
    [Qdade_pla] NUMERIC(18,6),
    [Dini_pla] DATETIME,
    [Dfim_pla] DATETIME,
    [BDI_pla] NUMERIC(22,10),
    [CustoPorcent_pla] NUMERIC(22,10),
    [CustoUnitMao_pla] NUMERIC(22,10),
    [CustoUnitEquip_pla] NUMERIC(22,10),
    [CustoUnitMat_pla] NUMERIC(22,10),
    [CustoUnitServ_pla] NUMERIC(22,10),
    [CustoUnit_pla] NUMERIC(22,10),
    [CustoTot_pla] NUMERIC(22,10),
    [CustoUnitTrans_pla] NUMERIC(22,10),
    [CivilPes_pla] TINYINT,
    [Anexos_Pla] TINYINT,
    [DescrDetalhe_Pla] VARCHAR(600),
    [CodCateg_Pla] VARCHAR(30),
    [ItemQtdeUnid_pla] BIT,
    [ItemPai_pla] VARCHAR(50),
    [Agrupador_pla] BIT,
    [Totalizador_pla] NUMERIC(22,10),
    [Integrado_pla] BIT,
    [CodExternoInteg_pla] VARCHAR(20),
    [Num_pla] INT IDENTITY(1,1),
    [Predecessoras_pla] VARCHAR(255),
    PRIMARY KEY ([Empresa_pla], [Item_pla], [NumOrca_pla], [Obra_pla], [Serv_pla])
);
CREATE TABLE [PlanilhaGe] (
    [Empresa_pla] SMALLINT,
    [Obra_pla] VARCHAR(5),
    [NumOrca_pla] INT,
    [Serv_pla] VARCHAR(10),
    [Item_pla] VARCHAR(50),
    [Descr_pla] VARCHAR(255),
    [Unid_pla] VARCHAR(5),
    [ProdEq_pla] NUMERIC(18,6),
    [Custo_pla] VARCHAR(1),
    [Qdade_pla] NUMERIC(18,6),
    [Dini_pla] DATETIME,
    [Dfim_pla] DATETIME,
    [BDI_pla] NUMERIC(22,10),
    [CustoPorcent_pla] NUMERIC(22,10),
    [CustoUnitMao_pla] NUMERIC(22,10),
    [CustoUnitEquip_pla] NUMERIC(22,10),
    [CustoUnitMat_pla] NUMERIC(22,10),
    [CustoUnitServ_pla] NUMERIC(22,10),
    [CustoUnit_pla] NUMERIC(22,10),
    [CustoTot_pla] NUMERIC(22,10),
    [CustoUnitTrans_pla] NUMERIC(22,10),
    [CivilPes_pla] TINYINT,
    [Anexos_pla] TINYINT,
    [DescrDetalhe_pla] VARCHAR(600),
    [CodCateg_pla] VARCHAR(30),
    [ItemQtdeUnid_pla] BIT,
    [ItemPai_pla] VARCHAR(50),
    [Agrupador_pla] BIT,
    [Totalizador_pla] NUMERIC(22,10),
    [NumGe_pla] INT,
    [Num_pla] INT IDENTITY(1,1),
    [Predecessoras_pla] VARCHAR(255),
    PRIMARY KEY ([Empresa_pla], [Item_pla], [NumGe_pla], [NumOrca_pla], [Obra_pla], [Serv_pla])
);
CREATE TABLE [PropostaParcela] (
    [NumProp_ppar] INT,
    [NumParc_ppar] INT,
    [Tipo_pPar] VARCHAR(3),
    [NumParcGer_ppar] INT,
    [Data_ppar] DATETIME,
    [Valor_ppar] NUMERIC(18,6),
    [Origem_ppar] INT,
    [JurosParc_ppar] NUMERIC(18,15),
    [CodTv_ppar] VARCHAR(5),
    [CodIdx_ppar] VARCHAR(5),
    [AmortParc_ppar] TINYINT,
    [BeginEndParc_ppar] TINYINT,
    [DataIdxParc_ppar] DATETIME,
    [DataJurParc_ppar] DATETIME,
    [TotParc_ppar] SMALLINT,
    [DataParc_ppar] DATETIME,
    [GrupoIdx_ppar] SMALLINT,
    [GrupoParc_ppar] SMALLINT,
    [CobrarMulta_ppar] TINYINT,
    [CobrarJurosAtr_ppar] TINYINT,
    [CobrarImposto_ppar] TINYINT,
    [CobrarCPMF_ppar] TINYINT,
    [TotParcGrupo_ppar] SMALLINT,
    [DtJurosComJuros_ppar] TINYINT,
    [DataIniPeriodoAluguel_ppar] DATETIME,
    [DataSegJuros_ppar] DATETIME,
    [PorcSegJuros_ppar] NUMERIC(18,15),
    [CarenciaAtraso_ppar] SMALLINT,
    [CarenciaAtrasoCorrecao_ppar] SMALLINT,
    [CobrarJurosProRata_ppar] SMALLINT,
    [CobrarJurosProRataPrimeiroMes_ppar] BIT,
    [CobrarTaxaAdm_ppar] TINYINT,
    [NumMdrPreferencial_ppar] INT,
    PRIMARY KEY ([NumParcGer_ppar], [NumParc_ppar], [NumProp_ppar], [Tipo_pPar])
);
CREATE TABLE [PropostaParcelaRecebida] (
    [Num_ppr] BIGINT IDENTITY(1,1),
    [User_ppr] VARCHAR(8),
    [NumParcGer_ppr] INT,
    [Tipo_ppr] VARCHAR(3),
    [NumParc_ppr] INT,
    [NumProp_ppr] INT,
    [NumReceb_ppr] NUMERIC(18,6),
    [Data_ppr] DATETIME,
    [PorcentVl_ppr] NUMERIC(18,15),
    [Valor_ppr] NUMERIC(18,6),
    [ValorConf_ppr] NUMERIC(18,6),
    [VlCorrecao_ppr] NUMERIC(18,6),
    [VlCorrecaoConf_ppr] NUMERIC(18,6),
    [VlMulta_ppr] NUMERIC(18,6),
    [VlMultaConf_ppr] NUMERIC(18,6),
    [VlJurosParc_ppr] NUMERIC(18,6),
    [VlJurosParcConf_ppr] NUMERIC(18,6),
    [VlJuros_ppr] NUMERIC(18,6),
    [VlJurosConf_ppr] NUMERIC(18,6),
    [VlDesconto_ppr] NUMERIC(18,6),
    [VlDescontoConf_ppr] NUMERIC(18,6),
    [VlAcresConf_ppr] NUMERIC(18,6),
    [VlAcres_ppr] NUMERIC(18,6),
    [Status_ppr] TINYINT,
    [UserDesc_ppr] VARCHAR(8),
    [EParte_ppr] TINYINT,
    [Cap_ppr] VARCHAR(30),
    [ValorResiduo_ppr] NUMERIC(18,6),
    [DtCalReaj_ppr] DATETIME,
    [VlrDescAdiant_ppr] NUMERIC(18,6),
    [VlCorrecaoAtrConf_ppr] NUMERIC(18,6),
    [VlCorrecaoAtr_ppr] NUMERIC(18,6),
    [CapCorrecaoAtr_ppr] VARCHAR(30),
    [CapJuros_ppr] VARCHAR(30),
    [CapCorrecao_ppr] VARCHAR(30),
    [CapMulta_ppr] VARCHAR(30),
    [CapJurosAtr_ppr] VARCHAR(30),
    [CapAcrescimo_ppr] VARCHAR(30),
    [CapDesconto_ppr] VARCHAR(30),
    [Anexos_ppr] TINYINT,
    [CapDescontoAntec_ppr] VARCHAR(30),
    [VlJurosParcEmb_ppr] NUMERIC(18,6),
    [VlJurosParcEmbConf_ppr] NUMERIC(18,6),
    [VlCorrecaoEmb_ppr] NUMERIC(18,6),
    [VlCorrecaoEmbConf_ppr] NUMERIC(18,6),
    [CapTaxaBol_ppr] VARCHAR(30),
    [VlTaxaBol_ppr] NUMERIC(18,6),
    [VlTaxaBolConf_ppr] NUMERIC(18,6),
    [ValDescontoCusta_ppr] NUMERIC(18,6),
    [ValDescontoCustaConf_ppr] NUMERIC(18,6),
    [CapDescontoCusta_ppr] VARCHAR(30),
    [ValDescontoImposto_ppr] NUMERIC(18,6),
    [ValDescontoImpostoConf_ppr] NUMERIC(18,6),
    [DataCad_ppr] DATETIME,
    [CapRepasse_ppr] VARCHAR(30),
    [NumeroBanco_ppr] INT,
    [ContaBanco_ppr] VARCHAR(20),
    [TipoSeguro_ppr] TINYINT,
    [ValorPrincipalPrice_ppr] NUMERIC(18,6),
    [ValorJurosPrice_ppr] NUMERIC(18,6),
    [CobrarJurosProRataPrimeiroMes_ppr] BIT,
    [CapDescontoCondicional_ppr] VARCHAR(30),
    [ValDescontoCondicional_ppr] NUMERIC(18,6),
    [ValDescontoCondicionalConf_ppr] NUMERIC(18,6),
    [NumMdrPreferencial_ppr] INT,
    PRIMARY KEY ([Num_ppr])
);
CREATE TABLE [PropostaRecebePgtoDiv] (
    [NumPpr_rpd] BIGINT,
    [NumPrpg_rpd] BIGINT,
    [PercentValor_rpd] NUMERIC(18,6),
    [PercentPrinc_rpd] NUMERIC(18,6),
    [PercentCorr_rpd] NUMERIC(18,6),
    [PercentJurComp_rpd] NUMERIC(18,6),
    [PercentJurAtr_rpd] NUMERIC(18,6),
    [PercentMultaAtr_rpd] NUMERIC(18,6),
    [PercentAcres_rpd] NUMERIC(18,6),
    [PercentDesc_rpd] NUMERIC(18,6),
    [PercentCorrAtr_rpd] NUMERIC(18,6),
    [Cap_rpd] VARCHAR(30),
    [CapCorrecaoAtr_rpd] VARCHAR(30),
    [CapJuros_rpd] VARCHAR(30),
    [CapCorrecao_rpd] VARCHAR(30),
    [CapMulta_rpd] VARCHAR(30),
    [CapJurosAtr_rpd] VARCHAR(30),
    [CapAcrescimo_rpd] VARCHAR(30),
    [CapDesconto_rpd] VARCHAR(30),
    [CapDescontoAntec_rpd] VARCHAR(30),
    [CapTaxaBol_rpd] VARCHAR(30),
    [CapDescontoCusta_rpd] VARCHAR(30),
    [CapDescontoCondicional_rpd] VARCHAR(30),
    [CapRepasse_rpd] VARCHAR(30),
    [PercentDescAntec_rpd] NUMERIC(18,6),
    [PercentJurCompEmb_rpd] NUMERIC(18,6),
    [PercentCorrEmb_rpd] NUMERIC(18,6),
    [PercentTaxaBol_rpd] NUMERIC(18,6),
    [ObraFiscal_rpd] VARCHAR(5),
    [PercentDescontoCusta_rpd] NUMERIC(18,6),
    [PercentDescontoImposto_rpd] NUMERIC(18,6),
    [HistLancRec_rpd] VARCHAR(500),
    [DataContabil_rpd] DATETIME,
    [ValorPrincipalPrice_rpd] NUMERIC(18,6),
    [ValorJurosPrice_rpd] NUMERIC(18,6),
    [PercentDescontoCondicional_rpd] NUMERIC(18,6),
    [NumMdr_rpd] INT,
    PRIMARY KEY ([NumPpr_rpd], [NumPrpg_rpd])
);
CREATE TABLE [PropostaVenda] (
    [NumProp_pven] INT,
    [Empresa_pven] SMALLINT,
    [Obra_pven] VARCHAR(5),
    [NumPptCliente_pven] INT,
    [CodPesVendedor_pven] INT,
    [ValorTot_pven] NUMERIC(18,6),
    [Juros_pven] NUMERIC(18,15),
    [Multa_pven] NUMERIC(18,6),
    [Desconto_pven] NUMERIC(18,6),
    [Acrescimo_pven] NUMERIC(18,6),
    [Periodo_pven] INT,
    [UsrCad_pven] VARCHAR(8),
    [DataCad_pven] DATETIME,
    [UsrAprov_pven] VARCHAR(8),
    [DataAprov_pven] DATETIME,
    [UsrCancel_pven] VARCHAR(8),
    [DataCancel_pven] DATETIME,
    [UsrConf_pven] VARCHAR(8),
    [DataConf_pven] DATETIME,
    [StatusAprov_pven] TINYINT,
    [Status_pven] TINYINT,
    [PlanoIndexador_pven] TINYINT,
    [JurContrato_pven] TINYINT,
    [Adiantamento_pven] TINYINT,
    [ReajusteAnual_pven] TINYINT,
    [GerarResiduo_pven] TINYINT,
    [CarenciaAtraso_pven] SMALLINT,
    [RetroagirIdx_pven] SMALLINT,
    [DataBaseResiduo_pven] DATETIME,
    [CorrecaoAtr_pven] TINYINT,
    [CorrecaoProRata_pven] TINYINT,
    [CobrarTaxaBol_pven] TINYINT,
    [ValProvisaoCurto_pven] NUMERIC(18,6),
    [ValProvisaoLongo_pven] NUMERIC(18,6),
    [CarenciaAtrasoCorrecao_pven] SMALLINT,
    [AntecipaCorrecao_pven] TINYINT,
    [CobrarJurosRecPosChave_pven] TINYINT,
    [TipoVenda_pven] TINYINT,
    [CodDvg_pven] SMALLINT,
    [NumFin_pven] SMALLINT,
    [CodHrq_pven] INT,
    [NumComissao_pven] SMALLINT,
    [Obs_pven] NTEXT,
    [MultaFracionada_pven] BIT,
    [AntecipaJurosLinear_pven] BIT,
    [PeriodoMesReajuste_pven] SMALLINT,
    [DataProposta_pven] DATETIME,
    [ZerarCorrecaoNegativa_pven] BIT,
    [JuroAtrasoMensal_pven] BIT,
    [CorrecaoCrescente_pven] BIT,
    [CorrecaoAtrasoPerson_pven] BIT,
    [JurosAnual_pven] TINYINT,
    [PeriodoMesJuros_pven] SMALLINT,
    [AnteciparCorrecaoProxPer_pven] BIT,
    [Anexos_pven] TINYINT,
    [PorcOportunidade_pven] NUMERIC(5,2),
    [AteHabiteSe_pven] BIT,
    [RET_pven] BIT,
    [NumRet_pven] SMALLINT,
    [NumCsf_pven] INT,
    [DataIniContrato_pven] DATETIME,
    [DataFimContrato_pven] DATETIME,
    [TipoFianca_pven] TINYINT,
    [Txt1Fianca_pven] VARCHAR(150),
    [Txt2Fianca_pven] VARCHAR(150),
    [Txt3Fianca_pven] VARCHAR(150),
    [DataFianca_pven] DATETIME,
    [ValFianca_pven] NUMERIC(18,6),
    [NomeSegIncendio_pven] VARCHAR(150),
    [ApoliceSegIncendio_pven] VARCHAR(50),
    [ValSegIncendio_pven] NUMERIC(18,6),
    [DataVencSegIncendio_pven] DATETIME,
    [ContratoCEF_pven] VARCHAR(20),
    [HistLanc_pven] VARCHAR(500),
    [HistLancRec_pven] VARCHAR(500),
    [HistLancJurosCorrecao_pven] VARCHAR(500),
    [SPEDPisCofins_pven] BIT,
    [Atividade_pven] TINYINT,
    [DiaRepasse_pven] TINYINT,
    [CobrarImposto_pven] TINYINT,
    [CobrarTaxaAdm_pven] TINYINT,
    [NumPcb_pven] INT,
    [UtilizarDescUltimaParc_pven] BIT,
    [TipoContrato_pven] TINYINT,
    [MetodoAmortizacao_pven] TINYINT,
    [IndicPrecoPreObra_pven] TINYINT,
    [IndicePrecoPosObra_pven] TINYINT,
    [JurosAnualPercent_pven] NUMERIC(18,15),
    [AplicacaoJuros_pven] TINYINT,
    [TermoReserva_pven] TINYINT,
    PRIMARY KEY ([NumProp_pven])
);
CREATE TABLE [ProvDesc] (
    [CodProvDesc_PD] SMALLINT,
    [Descricao_PD] VARCHAR(50),
    [Tipo_PD] CHAR(1),
    [TipoCalculo_PD] TINYINT,
    [QtdeValor_PD] CHAR(1),
    [Porcentual_PD] NUMERIC(8,5),
    [BaseCalculo_PD] TINYINT,
    [HoraExtraDSR_PD] CHAR(1),
    [PorcDSR_PD] NUMERIC(8,5),
    [RAIS_PD] TINYINT,
    [CategDirf_PD] TINYINT,
    [Rescisao_PD] TINYINT,
    [Irrf_PD] CHAR(1),
    [Inss_PD] CHAR(1),
    [Fgts_PD] CHAR(1),
    [DecTerceiro_PD] TINYINT,
    [Ferias_PD] TINYINT,
    [PensaoAl_PD] TINYINT,
    [ContSindical_PD] TINYINT,
    [BaseAdtoQuinz_PD] TINYINT,
    [AtInat_PD] TINYINT,
    [VerbaIrrf_PD] TINYINT,
    [VerbaDec_PD] TINYINT,
    [VerbaInss_PD] TINYINT,
    [Fixo_PD] TINYINT,
    [ValorLimite_PD] NUMERIC(18,6),
    [ValorExterno_PD] NUMERIC(18,6),
    [Instituto_PD] TINYINT,
    [UsrCad_PD] VARCHAR(8),
    [DataCad_PD] DATETIME,
    [CodEntidade_PD] INT,
    [Cap_PD] VARCHAR(30),
    [UsrAlt_PD] VARCHAR(8),
    [DataAlt_PD] DATETIME,
    [Retencao_PD] BIT,
    [CodTv_PD] VARCHAR(5),
    [CodPesFav_PD] INT,
    [ChequeNominal_PD] VARCHAR(150),
    [DiasTrab_PD] BIT,
    [CodEventoRes_PD] VARCHAR(10),
    [CodEventoPonto_PD] VARCHAR(20),
    [Anexos_PD] TINYINT,
    [Salario_PD] TINYINT,
    [Natureza_PD] VARCHAR(20),
    [NumProcINSS_PD] INT,
    [NumProcIRRF_PD] INT,
    [NumProcFGTS_PD] INT,
    [VerbaIrrfPlr_PD] TINYINT,
    [DiasHoras_PD] VARCHAR(1),
    [CodIncINSS_PD] VARCHAR(2),
    [CodIncIRRF_PD] VARCHAR(4),
    [CodIncFGTS_PD] VARCHAR(2),
    [ExtensaoDecisao_PD] TINYINT,
    [InicioValidade_PD] DATETIME,
    [TerminoValidade_PD] DATETIME,
    [DiasTrabDescFolha_PD] TINYINT,
    [DiasTrabDescAdiant_PD] TINYINT,
    [DiasTrabDescRescisao_PD] TINYINT,
    [CapEstorno_PD] VARCHAR(30),
    [Observacao_PD] VARCHAR(255),
    [Alocacao_PD] TINYINT,
    [AlocacaoDiasTrabDesc_PD] TINYINT,
    [IncImp_PD] INT,
    PRIMARY KEY ([CodProvDesc_PD])
);
CREATE TABLE [ProvDescEmp] (
    [CodProvDesc_PDEmp] SMALLINT,
    [CodEmp_PDEmp] SMALLINT,
    [Descricao_PDEmp] VARCHAR(50),
    [Tipo_PDEmp] VARCHAR(1),
    [TipoCalculo_PDEmp] TINYINT,
    [QtdeValor_PDEmp] VARCHAR(1),
    [Porcentual_PDEmp] NUMERIC(8,5),
    [BaseCalculo_PDEmp] TINYINT,
    [HoraExtraDSR_PDEmp] VARCHAR(1),
    [PorcDSR_PDEmp] NUMERIC(8,5),
    [RAIS_PDEmp] TINYINT,
    [CategDirf_PDEmp] TINYINT,
    [Rescisao_PDEmp] TINYINT,
    [Irrf_PDEmp] VARCHAR(1),
    [Inss_PDEmp] VARCHAR(1),
    [Fgts_PDEmp] VARCHAR(1),
    [DecTerceiro_PDEmp] TINYINT,
    [Ferias_PDEmp] TINYINT,
    [PensaoAl_PDEmp] TINYINT,
    [ContSindical_PDEmp] TINYINT,
    [BaseAdtoQuinz_PDEmp] TINYINT,
    [AtInat_PDEmp] TINYINT,
    [VerbaIrrf_PDEmp] TINYINT,
    [VerbaDec_PDEmp] TINYINT,
    [VerbaInss_PDEmp] TINYINT,
    [Fixo_PDEmp] TINYINT,
    [ValorLimite_PDEmp] NUMERIC(18,6),
    [ValorExterno_PDEmp] NUMERIC(18,6),
    [Instituto_PDEmp] TINYINT,
    [UsrCad_PDEmp] VARCHAR(8),
    [DataCad_PDEmp] DATETIME,
    [CodEntidade_PDEmp] INT,
    [Cap_PDEmp] VARCHAR(30),
    [UsrAlt_PDEmp] VARCHAR(8),
    [DataAlt_PDEmp] DATETIME,
    [Retencao_PDEmp] BIT,
    [CodTv_PDEmp] VARCHAR(5),
    [CodPesFav_PDEmp] INT,
    [ChequeNominal_PDEmp] VARCHAR(150),
    [DiasTrab_PDEmp] BIT,
    [CodEventoRes_PDEmp] VARCHAR(10),
    [CodEventoPonto_PDEmp] VARCHAR(20),
    [Salario_PDEmp] TINYINT,
    [Anexos_PDEmp] TINYINT,
    [NumProcINSS_PDEmp] INT,
    [NumProcIRRF_PDEmp] INT,
    [NumProcFGTS_PDEmp] INT,
    [VerbaIrrfPlr_PDEmp] TINYINT,
    [DiasHoras_PDEmp] VARCHAR(1),
    [CodIncINSS_PDEmp] VARCHAR(2),
    [CodIncIRRF_PDEmp] VARCHAR(4),
    [CodIncFGTS_PDEmp] VARCHAR(2),
    [ExtensaoDecisao_PDEmp] TINYINT,
    [InicioValidade_PDEmp] DATETIME,
    [TerminoValidade_PDEmp] DATETIME,
    [DiasTrabDescFolha_PDEmp] TINYINT,
    [DiasTrabDescAdiant_PDEmp] TINYINT,
    [DiasTrabDescRescisao_PDEmp] TINYINT,
    [CapEstorno_PDEmp] VARCHAR(30),
    [Observacao_PDEmp] VARCHAR(255),
    [Natureza_PDEmp] VARCHAR(20),
    [Alocacao_PDEmp] TINYINT,
    [AlocacaoDiasTrabDesc_PDEmp] TINYINT,
    [IncImp_PDEmp] INT,
    PRIMARY KEY ([CodEmp_PDEmp], [CodProvDesc_PDEmp])
);
CREATE TABLE [ProvDescFunc] (
    [CodProvDesc_PDFunc] SMALLINT,
    [NumCapRH_PDFunc] INT,
    [Descricao_PDFunc] VARCHAR(50),
    [Tipo_PDFunc] VARCHAR(1),
    [TipoCalculo_PDFunc] TINYINT,
    [QtdeValor_PDFunc] VARCHAR(1),
    [Porcentual_PDFunc] NUMERIC(18,6),
    [BaseCalculo_PDFunc] TINYINT,
    [HoraExtraDSR_PDFunc] VARCHAR(1),
    [PorcDSR_PDFunc] NUMERIC(18,6),
    [RAIS_PDFunc] TINYINT,
    [CategDirf_PDFunc] TINYINT,
    [Rescisao_PDFunc] TINYINT,
    [Irrf_PDFunc] VARCHAR(1),
    [Inss_PDFunc] VARCHAR(1),
    [Fgts_PDFunc] VARCHAR(1),
    [DecTerceiro_PDFunc] TINYINT,
    [Ferias_PDFunc] TINYINT,
    [PensaoAl_PDFunc] TINYINT,
    [ContSindical_PDFunc] TINYINT,
    [BaseAdtoQuinz_PDFunc] TINYINT,
    [AtInat_PDFunc] TINYINT,
    [VerbaIrrf_PDFunc] TINYINT,
    [VerbaDec_PDFunc] TINYINT,
    [VerbaInss_PDFunc] TINYINT,
    [Fixo_PDFunc] TINYINT,
    [ValorLimite_PDFunc] NUMERIC(18,6),
    [ValorExterno_PDFunc] NUMERIC(18,6),
    [Instituto_PDFunc] TINYINT,
    [UsrCad_PDFunc] VARCHAR(8),
    [DataCad_PDFunc] DATETIME,
    [CodEntidade_PDFunc] INT,
    [Cap_PDFunc] VARCHAR(30),
    [UsrAlt_PDFunc] VARCHAR(8),
    [DataAlt_PDFunc] DATETIME,
    [Retencao_PDFunc] BIT,
    [CodTv_PDFunc] VARCHAR(5),
    [CodPesFav_PDFunc] INT,
    [ChequeNominal_PDFunc] VARCHAR(150),
    [DiasTrab_PDFunc] BIT,
    [CodEventoRes_PDFunc] VARCHAR(10),
    [Anexos_PDFunc] TINYINT,
    [Salario_PDFunc] TINYINT,
    [NumProcINSS_PDFunc] INT,
    [NumProcIRRF_PDFunc] INT,
    [NumProcFGTS_PDFunc] INT,
    [VerbaIrrfPlr_PDFunc] TINYINT,
    [DiasHoras_PDFunc] VARCHAR(1),
    [CodIncINSS_PDFunc] VARCHAR(2),
    [CodIncIRRF_PDFunc] VARCHAR(4),
    [CodIncFGTS_PDFunc] VARCHAR(2),
    [ExtensaoDecisao_PDFunc] TINYINT,
    [InicioValidade_PDFunc] DATETIME,
    [TerminoValidade_PDFunc] DATETIME,
    [DiasTrabDescFolha_PDFunc] TINYINT,
    [DiasTrabDescAdiant_PDFunc] TINYINT,
    [DiasTrabDescRescisao_PDFunc] TINYINT,
    [CapEstorno_PDFunc] VARCHAR(30),
    [Observacao_PDFunc] VARCHAR(255),
    [CodEmp_PDFunc] SMALLINT,
    [CodEventoPonto_PDFunc] VARCHAR(20),
    [Natureza_PDFunc] VARCHAR(20),
    [Alocacao_PDFunc] TINYINT,
    [AlocacaoDiasTrabDesc_PDFunc] TINYINT,
    [IncImp_PDFunc] INT,
    PRIMARY KEY ([CodEmp_PDFunc], [CodProvDesc_PDFunc], [NumCapRH_PDFunc])
);
CREATE TABLE [Provisionamento] (
    [Empresa_Prov] SMALLINT,
    [Obra_Prov] VARCHAR(5),
    [NumCapRH_Prov] INT,
    [DataFolha_Prov] DATETIME,
    [Tipo_Prov] TINYINT,
    [QtdeAvos_Prov] SMALLINT,
    [ValorRemuneracao_Prov] NUMERIC(18,6),
    [ProvisaoRemuneracaoMes_Prov] NUMERIC(18,6),
    [ProvisaoRemuneracaoAcum_Prov] NUMERIC(18,6),
    [CAPRemuneracao_Prov] VARCHAR(30),
    [CAPFGTS_Prov] VARCHAR(30),
    [CAPINSS_Prov] VARCHAR(30),
    [ValorFGTSAcum_Prov] NUMERIC(18,6),
    [ValorInssAcum_Prov] NUMERIC(18,6),
    [ValorFGTSMes_Prov] NUMERIC(18,6),
    [ValorInssMes_Prov] NUMERIC(18,6),
    [ValorBaixaMes_Prov] NUMERIC(18,6),
    [BaseRemuneracao_Prov] TINYINT,
    [ValorVerbasFixas_Prov] NUMERIC(18,6),
    [ValorMedias_Prov] NUMERIC(18,6),
    [ValorSalario_Prov] NUMERIC(18,6),
    [DataCad_Prov] DATETIME,
    [UsrCad_Prov] VARCHAR(8),
    [ValorCalculo_Prov] NUMERIC(18,6),
    [ValorCalculoTerco_Prov] NUMERIC(18,6),
    [ValorCalculoDobro_Prov] NUMERIC(18,6),
    [ValorCalculoDobroTerco_Prov] NUMERIC(18,6),
    [Num_Prov] BIGINT IDENTITY(1,1),
    [EmpresaProc_Prov] SMALLINT,
    [ObraProc_Prov] VARCHAR(5),
    [QtdeAvosUmTerco_Prov] SMALLINT,
    PRIMARY KEY ([Num_Prov])
);
CREATE TABLE [RecebePgtoDiv] (
    [Empresa_Rpd] SMALLINT,
    [NumReceb_Rpd] INT,
    [TipoRpg_Rpd] VARCHAR(1),
    [NumCont_Rpd] SMALLINT,
    [NumParc_Rpd] INT,
    [NumVend_Rpd] INT,
    [Obra_Rpd] VARCHAR(5),
    [ParcType_Rpd] VARCHAR(5),
    [Tipo_Rpd] VARCHAR(3),
    [NumParcGer_Rpd] INT,
    [PercentValor_Rpd] NUMERIC(18,6),
    [PercentPrinc_Rpd] NUMERIC(18,6),
    [PercentCorr_Rpd] NUMERIC(18,6),
    [PercentJurComp_Rpd] NUMERIC(18,6),
    [PercentJurAtr_Rpd] NUMERIC(18,6),
    [PercentMultaAtr_Rpd] NUMERIC(18,6),
    [PercentAcres_Rpd] NUMERIC(18,6),
    [PercentDesc_Rpd] NUMERIC(18,6),
    [Cap_Rpd] VARCHAR(30),
    [PercentCorrAtr_Rpd] NUMERIC(18,6),
    [CapCorrecaoAtr_Rpd] VARCHAR(30),
    [CapJuros_Rpd] VARCHAR(30),
    [CapCorrecao_Rpd] VARCHAR(30),
    [CapMulta_Rpd] VARCHAR(30),
    [CapJurosAtr_Rpd] VARCHAR(30),
    [CapAcrescimo_Rpd] VARCHAR(30),
    [CapDesconto_Rpd] VARCHAR(30),
    [PercentDescAntec_Rpd] NUMERIC(18,6),
    [CapDescontoAntec_Rpd] VARCHAR(30),
    [PercentJurCompEmb_Rpd] NUMERIC(18,6),
    [PercentCorrEmb_Rpd] NUMERIC(18,6),
    [PercentTaxaBol_Rpd] NUMERIC(18,6),
    [CapTaxaBol_Rpd] VARCHAR(30),
    [ObraFiscal_Rpd] VARCHAR(5),
    [PercentDescontoCusta_Rpd] NUMERIC(18,6),
    [CapDescontoCusta_Rpd] VARCHAR(30),
    [PercentDescontoImposto_Rpd] NUMERIC(18,6),
    [HistLancRec_Rpd] VARCHAR(500),
    [CapRepasse_Rpd] VARCHAR(30),
    [DataContabil_Rpd] DATETIME,
    [ValorPrincipalPrice_rpd] NUMERIC(18,6),
    [ValorJurosPrice_rpd] NUMERIC(18,6),
    [CapDescontoCondicional_rpd] VARCHAR(30),
    [PercentDescontoCondicional_rpd] NUMERIC(18,6),
    [NumMdr_Rpd] INT,
    PRIMARY KEY ([Empresa_Rpd], [NumCont_Rpd], [NumParcGer_Rpd], [NumParc_Rpd], [NumReceb_Rpd], [NumVend_Rpd], [Obra_Rpd], [ParcType_Rpd], [TipoRpg_Rpd], [Tipo_Rpd])
);
CREATE TABLE [RecebePgtoDivEstorno] (
    [Empresa_rpde] SMALLINT,
    [NumReceb_rpde] INT,
    [TipoRpg_rpde] VARCHAR(1),
    [NumCont_rpde] SMALLINT,
    [NumParc_rpde] INT,
    [NumVend_rpde] INT,
    [Obra_rpde] VARCHAR(5),
    [ParcType_rpde] VARCHAR(5),
    [Tipo_rpde] VARCHAR(3),
    [NumParcGer_rpde] INT,
    [Cap_rpde] VARCHAR(30),
    [CapCorrecaoAtr_rpde] VARCHAR(30),
    [CapJuros_rpde] VARCHAR(30),
    [CapCorrecao_rpde] VARCHAR(30),
    [CapMulta_rpde] VARCHAR(30),
    [CapJurosAtr_rpde] VARCHAR(30),
    [CapAcrescimo_rpde] VARCHAR(30),
    [CapDesconto_rpde] VARCHAR(30),
    [CapDescontoAntec_rpde] VARCHAR(30),
    [CapTaxaBol_rpde] VARCHAR(30),
    [CapDescontoCusta_rpde] VARCHAR(30),
    [CapRepasse_rpde] VARCHAR(30),
    [HistLancRec_rpde] VARCHAR(500),
    [DataContabil_rpde] DATETIME,
    [DataVenci_rpde] DATETIME,
    [DataRec_rpde] DATETIME,
    [TotParcGrupo_rpde] SMALLINT,
    [DataCad_rpde] DATETIME,
    [UsrCad_rpde] VARCHAR(8),
    [CapDescontoCondicional_rpde] VARCHAR(30),
    PRIMARY KEY ([Empresa_rpde], [NumCont_rpde], [NumParcGer_rpde], [NumParc_rpde], [NumReceb_rpde], [NumVend_rpde], [Obra_rpde], [ParcType_rpde], [TipoRpg_rpde], [Tipo_rpde])
);
CREATE TABLE [ReceberRecebidaParcelas] (
    [Num_rrc] BIGINT IDENTITY(1,1),
    [Empresa_prc] SMALLINT,
    [Obra_Prc] VARCHAR(20),
    [NumVend_prc] INT,
    [ValorCorrecao_prcVenda] NUMERIC(18,2),
    [ValorCorrecaoAtr_prcVenda] NUMERIC(18,2),
    [ValorJurosParc_prcVenda] NUMERIC(18,2),
    [ValorMulta_prcVenda] NUMERIC(18,2),
    [ValorJuros_prcVenda] NUMERIC(18,2),
    [ValorAcres_prcVenda] NUMERIC(18,2),
    [ValorDesconto_prcVenda] NUMERIC(18,2),
    [VlrDescAdiant_prcVenda] NUMERIC(18,2),
    [ValDescontoCusta_prc] NUMERIC(18,6),
    [ValDescontoImposto_prc] NUMERIC(18,6),
    [VlCorrecaoEmb_prcVenda] NUMERIC(18,2),
    [ValorResiduo_Prc] NUMERIC(18,6),
    [Valor_PrcVenda] NUMERIC(18,6),
    [Tipo_Prc] VARCHAR(3),
    [NumParc_prc] INT,
    [NumParcGer_prc] INT,
    [IdxReaj_Prc] VARCHAR(5),
    [Multa_ven] NUMERIC(18,6),
    [MultaFracionada_ven] BIT,
    [Juros_ven] NUMERIC(18,15),
    [ComoParc_Prc] VARCHAR(5),
    [TotParc_Prc] SMALLINT,
    [ValorTaxaBol_Prc] NUMERIC(18,6),
    [JurosParc_Prc] NUMERIC(18,15),
    [AmortParc_Prc] TINYINT,
    [GrupoIdx_Prc] SMALLINT,
    [Data_Prc] DATETIME,
    [DataCad_ven] DATETIME,
    [Data_ven] DATETIME,
    [DataCancel_ven] DATETIME,
    [DataCessao_ven] DATETIME,
    [DtIdxParc_Prc] DATETIME,
    [DtJurParc_Prc] DATETIME,
    [DataPror_prc] DATETIME,
    [DtParc_Prc] DATETIME,
    [BegEndParc_Prc] TINYINT,
    [CobrarMulta_prc] TINYINT,
    [CobrarCorrecao_prc] TINYINT,
    [CobrarJurosAtr_prc] TINYINT,
    [ValPrincipalReal_PrcVenda] NUMERIC(18,2),
    [ValJurosReal_PrcVenda] NUMERIC(18,2),
    [Cliente_Prc] INT,
    [NomeCliente_ven] VARCHAR(150),
    [Calculado_ven] TINYINT,
    [TIPO_ven] TINYINT,
    [Cap_Prc] VARCHAR(30),
    [CapCorrecaoAtr_Prc] VARCHAR(30),
    [CapJuros_Prc] VARCHAR(30),
    [CapCorrecao_Prc] VARCHAR(30),
    [CapMulta_Prc] VARCHAR(30),
    [CapJurosAtr_Prc] VARCHAR(30),
    [CapAcrescimo_Prc] VARCHAR(30),
    [CapDesconto_Prc] VARCHAR(30),
    [CapDescontoAntec_Prc] VARCHAR(30),
    [CapTaxaBol_prc] VARCHAR(30),
    [CapDescontoCusta_prc] VARCHAR(30),
    [ObraFiscal_Ven] VARCHAR(5),
    [ValorTot_Ven] NUMERIC(18,6),
    [VlrVendLiq_Ven] NUMERIC(18,2),
    [ValorDeposito_Venda] NUMERIC(18,2),
    [AntecipaJurosLinear_ven] BIT,
    [PeriodoMesReajuste_ven] SMALLINT,
    [ZerarCorrecaoNegativa_ven] BIT,
    [JuroAtrasoMensal_ven] BIT,
    [CapRepasse_Prc] VARCHAR(30),
    [CorrecaoCrescente_ven] BIT,
    [Data_Dep] DATETIME,
    [SPEDPisCofins_ven] BIT,
    [ValProvisaoCurto_Ven] NUMERIC(18,6),
    [ValProvisaoLongo_Ven] NUMERIC(18,6),
    [CorrecaoAtrasoPerson_ven] BIT,
    [VlrPrincipal_PrcVenda] NUMERIC(18,2),
    [PorcSegJuros_prc] NUMERIC(18,15),
    [DataSegJuros_prc] DATETIME,
    [CarenciaAtraso_prc] SMALLINT,
    [CarenciaAtrasoCorrecao_prc] SMALLINT,
    [CobrarJurosProRata_prc] SMALLINT,
    [CobrarJurosProRataPrimeiroMes_prc] BIT,
    [StatusVenda_ven] TINYINT,
    [JurosAnual_ven] TINYINT,
    [PeriodoMesJuros_ven] SMALLINT,
    [ParcelaReceberExcluidaVendaCancelada_prc] TINYINT,
    [VlrDistDescAntecipAVP] NUMERIC(18,6),
    [DataProrrogacao_Prc] DATETIME,
    [NumCtp_Prc] INT,
    [DataCad_Prc] DATETIME,
    [DataIniPeriodoAluguel_Prc] DATETIME,
    [FechouVenda_prc] INT,
    [DataCadastro_prc] DATETIME,
    [DataVisao_prc] DATETIME,
    PRIMARY KEY ([Num_rrc])
);
CREATE TABLE [Recebidas] (
    [Empresa_rec] SMALLINT,
    [NumVend_Rec] INT,
    [Obra_Rec] VARCHAR(5),
    [NumParc_Rec] INT,
    [ParcType_Rec] VARCHAR(5),
    [Tipo_Rec] VARCHAR(3),
    [NumParcGer_Rec] INT,
    [NumReceb_Rec] NUMERIC(18,6),
    [Data_Rec] DATETIME,
    [PorcentVl_Rec] NUMERIC(18,15),
    [Valor_Rec] NUMERIC(18,6),
    [ValorConf_Rec] NUMERIC(18,6),
    [VlCorrecao_Rec] NUMERIC(18,6),
    [VlCorrecaoConf_Rec] NUMERIC(18,6),
    [VlMulta_Rec] NUMERIC(18,6),
    [VlMultaConf_Rec] NUMERIC(18,6),
    [VlJurosParc_Rec] NUMERIC(18,6),
    [VlJurosParcConf_Rec] NUMERIC(18,6),
    [VlJuros_Rec] NUMERIC(18,6),
    [VlJurosConf_Rec] NUMERIC(18,6),
    [VlDesconto_Rec] NUMERIC(18,6),
    [VlDescontoConf_Rec] NUMERIC(18,6),
    [VlAcresConf_Rec] NUMERIC(18,6),
    [VlAcres_Rec] NUMERIC(18,6),
    [Status_Rec] TINYINT,
    [User_Rec] VARCHAR(8),
    [UserDesc_Rec] VARCHAR(8),
    [OrigParc_Rec] INT,
    [DataVenci_Rec] DATETIME,
    [Cliente_Rec] INT,
    [EParte_Rec] TINYINT,
    [JurosParc_Rec] NUMERIC(18,15),
    [ComoParc_Rec] VARCHAR(5),
    [IdxReaj_Rec] VARCHAR(5),
    [AmortParc_Rec] TINYINT,
    [BegEndParc_Rec] TINYINT,
    [DtIdxParc_Rec] DATETIME,
    [DtJurParc_Rec] DATETIME,
    [Cap_Rec] VARCHAR(30),
    [TotParc_Rec] SMALLINT,
    [DtParc_Rec] DATETIME,
    [ValorResiduo_Rec] NUMERIC(18,6),
    [GrupoIdx_Rec] SMALLINT,
    [GrupoParc_Rec] SMALLINT,
    [DtCalReaj_Rec] DATETIME,
    [VlrDescAdiant_Rec] NUMERIC(18,6),
    [VlCorrecaoAtrConf_Rec] NUMERIC(18,6),
    [VlCorrecaoAtr_Rec] NUMERIC(18,6),
    [CapCorrecaoAtr_Rec] VARCHAR(30),
    [CapJuros_Rec] VARCHAR(30),
    [CapCorrecao_Rec] VARCHAR(30),
    [CapMulta_Rec] VARCHAR(30),
    [CapJurosAtr_Rec] VARCHAR(30),
    [CapAcrescimo_Rec] VARCHAR(30),
    [CapDesconto_Rec] VARCHAR(30),
    [Anexos_Rec] TINYINT,
    [CapDescontoAntec_Rec] VARCHAR(30),
    [VlJurosParcEmb_Rec] NUMERIC(18,6),
    [VlJurosParcEmbConf_Rec] NUMERIC(18,6),
    [VlCorrecaoEmb_Rec] NUMERIC(18,6),
    [VlCorrecaoEmbConf_Rec] NUMERIC(18,6),
    [CapTaxaBol_Rec] VARCHAR(30),
    [VlTaxaBol_Rec] NUMERIC(18,6),
    [VlTaxaBolConf_Rec] NUMERIC(18,6),
    [NumCtp_Rec] INT,
    [OrigemCusta_Rec] TINYINT,
    [CobrarMulta_rec] TINYINT,
    [CobrarJurosAtr_rec] TINYINT,
    [CobrarTxAdm_rec] TINYINT,
    [CobrarImposto_rec] TINYINT,
    [CobrarCorrecao_rec] TINYINT,
    [CobrarCPMF_rec] TINYINT,
    [RepassarLocador_rec] TINYINT,
    [ValDescontoCusta_rec] NUMERIC(18,6),
    [ValDescontoCustaConf_rec] NUMERIC(18,6),
    [CapDescontoCusta_rec] VARCHAR(30),
    [ValDescontoImposto_rec] NUMERIC(18,6),
    [ValDescontoImpostoConf_rec] NUMERIC(18,6),
    [TotParcGrupo_rec] SMALLINT,
    [DataCad_Rec] DATETIME,
    [DtJurosComJuros_Rec] TINYINT,
    [Obs_rec] VARCHAR(4000),
    [DataIniPeriodoAluguel_rec] DATETIME,
    [CapRepasse_Rec] VARCHAR(30),
    [NumeroBanco_rec] SMALLINT,
    [ContaBanco_rec] VARCHAR(20),
    [NumPcb_rec] INT,
    [DataSegJuros_rec] DATETIME,
    [PorcSegJuros_rec] NUMERIC(18,15),
    [CarenciaAtraso_rec] SMALLINT,
    [CarenciaAtrasoCorrecao_rec] SMALLINT,
    [CobrarJurosProRata_rec] SMALLINT,
    [TipoSeguro_rec] TINYINT,
    [ValorPrincipalPrice_rec] NUMERIC(18,6),
    [ValorJurosPrice_rec] NUMERIC(18,6),
    [CobrarJurosProRataPrimeiroMes_rec] BIT,
    [CapDescontoCondicional_rec] VARCHAR(30),
    [ValDescontoCondicional_rec] NUMERIC(18,6),
    [ValDescontoCondicionalConf_rec] NUMERIC(18,6),
    [NumMdrPreferencial_rec] INT,
    PRIMARY KEY ([Empresa_rec], [NumParcGer_Rec], [NumParc_Rec], [NumVend_Rec], [Obra_Rec], [ParcType_Rec], [Tipo_Rec])
);
CREATE TABLE [Rescisao] (
    [NumCapRH_Res] INT,
    [Num_Res] TINYINT,
    [DataRescisao_Res] DATETIME,
    [DataAviso_Res] DATETIME,
    [QtdeFerias_Res] TINYINT,
    [ValorTetoINSS_Res] NUMERIC(18,6),
    [IndenizacaoAviso_Res] BIT,
    [Aviso_Res] BIT,
    [AvisoIndenizado_Res] BIT,
    [QtdeDiasAviso_Res] TINYINT,
    [IndMesConvencao_Res] BIT,
    [FimContratoExperiencia_Res] BIT,
    [ValorAdiantamento_Res] NUMERIC(18,6),
    [ValorFGTSAnt_Res] NUMERIC(18,6),
    [ValorFGTSMulta_Res] NUMERIC(18,6),
    [QtdeHoraTrab_Res] NUMERIC(18,6),
    [ValorSalario_Res] NUMERIC(18,6),
    [ValorMedias_Res] NUMERIC(18,6),
    [Semana_Res] TINYINT,
    [DataMedia_Res] DATETIME,
    [CalculaDSR_Res] BIT,
    [NumMesesMedia_Res] TINYINT,
    [QtdeDiasDSR_Res] NUMERIC(18,6),
    [DescValeTrans_Res] BIT,
    [ValorFixo_Res] NUMERIC(18,6),
    [PagaDecTerceiro_Res] BIT,
    [CodSaqueFGTS_Res] VARCHAR(20),
    [QtdeDiasFerColetivas_Res] TINYINT,
    [HorasExtras_Res] BIT,
    [ValorMediasFerias_Res] NUMERIC(18,6),
    [MesAntFechado_Res] BIT,
    [PagaMedia_Res] BIT,
    [TodosMeses_Res] BIT,
    [ValeTransSalBase_Res] BIT,
    [QtdeDiasTrab_Res] NUMERIC(18,6),
    [ValorProvento_Res] NUMERIC(18,6),
    [ValorDesconto_Res] NUMERIC(18,6),
    [ValorLiquido_Res] NUMERIC(18,6),
    [ValorFGTS_Res] NUMERIC(18,6),
    [ValorTribINSS_Res] NUMERIC(18,6),
    [ValorTribFGTS_Res] NUMERIC(18,6),
    [ValorTribIRRF_Res] NUMERIC(18,6),
    [QtdeFaltas_Res] NUMERIC(18,6),
    [PorcAliqIRRF_Res] NUMERIC(8,6),
    [QtdeHoraExt_Res] NUMERIC(18,6),
    [QtdeMesDecTerc_Res] TINYINT,
    [QtdeMesesFerias_Res] TINYINT,
    [ValorBaseFerias_Res] NUMERIC(18,6),
    [ValorBaseDecTerc_Res] NUMERIC(18,6),
    [ValorFGTSDecTerc_Res] NUMERIC(18,6),
    [Complementar_Res] BIT,
    [NumProc_Res] INT,
    [ValorIndenizacaoAviso_Res] NUMERIC(18,6),
    [TipoRes_Res] VARCHAR(2),
    [UsrCad_Res] VARCHAR(8),
    [DataCad_Res] DATETIME,
    [PorcAliqInss_Res] NUMERIC(18,6),
    [ValorTribFGTSDecTerc_Res] NUMERIC(18,6),
    [PagarFGTSSefip_Res] BIT,
    [ValorSalFamilia_Res] NUMERIC(18,6),
    [TipoResContrato_Res] TINYINT,
    [UsrGerGrrf_Res] VARCHAR(8),
    [DataGerGrrf_Res] DATETIME,
    [EmpresaProc_Res] SMALLINT,
    [ObraProc_Res] VARCHAR(5),
    [DataInicAviso_Res] DATETIME,
    [ValorRemuneracao_Res] NUMERIC(18,6),
    [QtdeRemuneracao_Res] NUMERIC(18,6),
    [DataPgto_Res] DATETIME,
    [TipoSaldoSalario_Res] TINYINT,
    [TipoCalculoFalta_Res] TINYINT,
    [ValorProvRemuneracao_Res] NUMERIC(18,6),
    [ValorDescRemuneracao_Res] NUMERIC(18,6),
    [ValorMediasDecTerc_Res] NUMERIC(18,6),
    [DescValeTransEntregue_Res] BIT,
    [QtdeDiasUteisTrab_Res] NUMERIC(18,6),
    [CAP_Res] VARCHAR(30),
    [DataSefip_Res] DATETIME,
    [ValorFGTSExtrato_Res] NUMERIC(18,6),
    [ValorMediasFeriasVenc_Res] NUMERIC(18,6),
    [UsrAprov_Res] VARCHAR(8),
    [DataAprov_Res] DATETIME,
    [Aprovada_Res] BIT,
    [Anexos_Res] TINYINT,
    [QtdeDiasUteis_Res] NUMERIC(18,6),
    [DataPrevistaPgto_Res] DATETIME,
    [ValorSalBase_Res] NUMERIC(18,6),
    [CodCargo_Res] VARCHAR(5),
    [NumFunc_Res] INT,
    [DataFimAviso_Res] DATETIME,
    [QtdeAvisoPrevioTrab_Res] TINYINT,
    [QtdeAvisoPrevioTrabDesc_Res] TINYINT,
    [QtdeAvisoPrevioTrabInd_Res] TINYINT,
    [QtdeAvisoPrevioInd_Res] TINYINT,
    [CodDep_Res] VARCHAR(5),
    [NumReintegracao_Res] INT,
    [NumSeqAvPr_Res] INT,
    [DataProjetada_Res] DATETIME,
    [BaseBrutaIRRF_Res] NUMERIC(15,6),
    [VlrDedIRRFPensao_Res] NUMERIC(15,6),
    [IndicaCalculoIRRF_Res] TINYINT,
    [BaseBrutaIRRFDecterc_Res] NUMERIC(15,6),
    [VlrDedIRRFPensaoDecterc_Res] NUMERIC(15,6),
    [VlrDedIRRFDependente_Res] NUMERIC(15,6),
    PRIMARY KEY ([NumCapRH_Res], [Num_Res])
);
CREATE TABLE [SecuritizacaoContrato] (
    [Num_sec] INT IDENTITY(1,1),
    [Anexos_sec] TINYINT,
    [Identificador_sec] VARCHAR(50),
    [Descricao_sec] VARCHAR(150),
    [Empresa_sec] SMALLINT,
    [DataEmissao_sec] DATETIME,
    [QtdePapeis_sec] INT,
    [ValorPreco_sec] NUMERIC(18,2),
    [QtdeParcela_sec] SMALLINT,
    [TxJuros_sec] NUMERIC(18,6),
    [Retroacao_sec] SMALLINT,
    [DataPrimeiraParcela_sec] DATETIME,
    [ValorTarifaAnalise_sec] NUMERIC(18,2),
    [TxAdicional_sec] NUMERIC(18,6),
    [TipoVenc_sec] VARCHAR(5),
    [Reajuste_sec] VARCHAR(5),
    [Securitizadora_sec] INT,
    [EmissorHipotecario_sec] INT,
    [Banco_sec] SMALLINT,
    [UsrCad_sec] VARCHAR(8),
    [DataCad_sec] DATETIME,
    [Amortizacao_sec] TINYINT,
    [DataInicioJuros_sec] DATETIME,
    [Agencia_sec] VARCHAR(10),
    [Conta_sec] VARCHAR(20),
    [TipoJuros_sec] TINYINT,
    [DataInicioCorrecao_sec] DATETIME,
    [TxJurosAtraso_sec] NUMERIC(18,15),
    [TxMulta_sec] NUMERIC(18,15),
    [TipoFluxoPagamento_sec] TINYINT,
    [ItemProc_sec] VARCHAR(10),
    [CapPgto_sec] VARCHAR(30),
    [CodigoCmf_sec] VARCHAR(5),
    [CapContrato_sec] VARCHAR(30),
    [HistLancFluxoPGTO_sec] VARCHAR(500),
    [HistLancContrato_sec] VARCHAR(500),
    [ObraProc_sec] VARCHAR(5),
    [CarenciaPrincipal_sec] SMALLINT,
    [CarenciaJuros_sec] SMALLINT,
    [CarenciaCorrecao_sec] SMALLINT,
    PRIMARY KEY ([Num_sec])
);
CREATE TABLE [SetViabilidade] (
    [Num_Set] SMALLINT,
    [NumContEmpree_Set] VARCHAR(40),
    [CodEmpree_Set] VARCHAR(50),
    [Emp_Set] SMALLINT,
    [Status_Set] TINYINT,
    [DataCad_Set] DATETIME,
    [UsrCad_Set] VARCHAR(8),
    [DataAprov_Set] DATETIME,
    [UsrAprov_Set] VARCHAR(8),
    [DtInicio_Set] DATETIME,
    [DtFim_Set] DATETIME,
    [Anexos_Set] TINYINT,
    [PorcPerm_set] NUMERIC(18,6),
    [VGV_Set] NUMERIC(18,6),
    [VGVLiq_Set] NUMERIC(18,6),
    [Tir_Set] NUMERIC(8,5),
    [MTir_Set] NUMERIC(8,5),
    [TxAtratividade_Set] NUMERIC(8,5),
    [TxReinvestimento_Set] NUMERIC(8,5),
    [MargemLiq_Set] NUMERIC(8,5),
    [ExpMax_Set] NUMERIC(18,5),
    [VPL_Set] NUMERIC(18,5),
    [PayBack_Set] SMALLINT,
    [PayBackMes_Set] DATETIME,
    [ValMargemLiq_Set] NUMERIC(18,6),
    [TirAno_Set] NUMERIC(8,5),
    [MTirAno_Set] NUMERIC(8,5),
    [MargemLiqCustoTotal_Set] NUMERIC(8,5),
    [MargemLiqVGVLiq_Set] NUMERIC(8,5),
    [TxFinanciamento_Set] NUMERIC(8,6),
    [TxInadimplencia_Set] NUMERIC(8,6),
    [NumMesRecup_Set] INT,
    [CategRecInad_Set] INT,
    [CategDespInad_Set] INT,
    [ModVendaInad_Set] INT,
    [CategPermuta_Set] INT,
    [BasCalcPermuta_Set] TINYINT,
    [LimitePermuta_Set] NUMERIC(18,6),
    [MesInicioPermuta_Set] INT,
    [InicioPermPayBack_Set] BIT,
    [NumParcPermuta_Set] INT,
    [BCalcPermInicioPagto_Set] BIT,
    [TaxaAdmPerFisica_Set] NUMERIC(8,6),
    [CategPerFisica_Set] INT,
    [CategAdmPerFisica_Set] INT,
    PRIMARY KEY ([CodEmpree_Set], [Emp_Set], [NumContEmpree_Set], [Num_Set])
);
CREATE TABLE [Sindicato] (
    [CodPes_Sind] INT,
    [CodigoSind_Sind] VARCHAR(15),
    [NumMeses_Sin] SMALLINT,
    [NumMesesMaior_Sind] SMALLINT,
    [PorcValeTrans_Sind] NUMERIC(18,6),
    [MaiorRemun_Sind] TINYINT,
    [UsrCad_Sind] VARCHAR(8),
    [DataCad_Sind] DATETIME,
    [Anexos_Sind] TINYINT,
    [PorcAssist_Sind] NUMERIC(8,5),
    [TodosMesesFer_Sind] BIT,
    [CalcSobreAqFer_Sind] BIT,
    [AbonoAssid_Sind] BIT,
    [MaiorRemHoraExt_Sind] BIT,
    [PorcFatorDSR_Sind] NUMERIC(18,6),
    [DataDissidio_Sind] DATETIME,
    [Tarefa_Sind] TINYINT,
    [AssidHoraExt_Sind] BIT,
    [PericulHoraExt_Sind] BIT,
    [InsalubHoraExt_Sind] BIT,
    [PorcReducaoValeTrans_Sind] NUMERIC(18,6),
    [TempoCompletado_Sind] BIT,
    [QtdeAnoAvisoPrevio_Sind] TINYINT,
    [QtdeHorasDia_Sind] NUMERIC(5,2),
    [QtdeHorasMensal_Sind] NUMERIC(5,2),
    [UsrAlt_Sind] VARCHAR(8),
    [DataAlt_Sind] DATETIME,
    [AvisoPrevioNovo_Sind] BIT,
    [AvisoPrevioDia_Sind] BIT,
    [AvisoPrevioIndeniz_Sind] BIT,
    [AvisoPrevioCompoeInd_Sind] BIT,
    [FeriasConvencao_Sind] BIT,
    [FolhaLicenca_Sind] BIT,
    [ParametroQtde_Sind] TINYINT,
    [TrctPortaria_Sind] BIT,
    [MediaHoraExtraQtde_Sind] BIT,
    [MediasAvisoPrevioSeparado_Sind] BIT,
    [QtdeMesesAvisoPrevio_Sind] NUMERIC(18,6),
    [TarefaBaseHoraExtra_Sind] TINYINT,
    [AvisoIndenizIntegralAcordo_Sind] BIT,
    [RemuneracaoUmTercoFer_Sind] BIT,
    PRIMARY KEY ([CodPes_Sind])
);
CREATE TABLE [TaxaAdquirentes] (
    [Num_tad] SMALLINT IDENTITY(1,1),
    [CAPTarifa_tad] VARCHAR(30),
    [CodCategFinan_tad] VARCHAR(30),
    [CodBandeira_tad] TINYINT,
    [NumModalidade_tad] TINYINT,
    [NumAdq_tad] TINYINT,
    [NumParcelas_tad] TINYINT,
    [Taxa_tad] NUMERIC(5,2),
    [UsrCad_tad] VARCHAR(8),
    [DataCad_tad] DATETIME,
    [TipoMovimentacao_tad] TINYINT,
    PRIMARY KEY ([Num_tad])
);
CREATE TABLE [Terreno] (
    [Codigo_Terr] VARCHAR(20),
    [Descricao_Terr] VARCHAR(100),
    [NumBrr_Terr] INT,
    [NumLogr_Terr] INT,
    [NumEnd_Terr] VARCHAR(20),
    [ReferEnd_Terr] VARCHAR(80),
    [Zona_Terr] VARCHAR(20),
    [CoefZona_Terr] NUMERIC(18,2),
    [Area_Terr] NUMERIC(18,6),
    [Anexos_Terr] TINYINT,
    [UsrCad_Terr] VARCHAR(8),
    [DataCad_Terr] DATETIME,
    [UsrAlt_Terr] VARCHAR(8),
    [DataAlt_Terr] DATETIME,
    [Observacao_Terr] VARCHAR(2000),
    [AreaUtil_Terr] NUMERIC(18,6),
    [CodCateg_Terr] VARCHAR(30),
    [UnidArea_Terr] VARCHAR(5),
    [UnidLote_Terr] VARCHAR(5),
    [AreaAPP_Terr] NUMERIC(18,6),
    [AreaSaldo_Terr] NUMERIC(18,6),
    [AreaLote_Terr] NUMERIC(18,6),
    [ValorLote_Terr] NUMERIC(18,6),
    [InfraEstrutura_Terr] VARCHAR(5000),
    [QtdeHabitante_Terr] NUMERIC(18,6),
    [RendaPerCapta_Terr] NUMERIC(18,6),
    [TipoArea_Terr] TINYINT,
    [OrigemCad_Terr] TINYINT,
    [ValorVGV_Terr] NUMERIC(18,6),
    [CodPesCorretor_Terr] INT,
    [QtdeLote_Terr] INT,
    [StatusArea_Terr] TINYINT,
    [Numvtwf_Terr] INT,
    [CodOrigem_Terr] VARCHAR(20),
    [Ender_Terr] VARCHAR(100),
    [Setor_Terr] VARCHAR(100),
    [Cidade_Terr] VARCHAR(50),
    [Uf_Terr] VARCHAR(5),
    [Cep_Terr] VARCHAR(8),
    PRIMARY KEY ([Codigo_Terr])
);
CREATE TABLE [TransfBco] (
    [Empresa_tb] SMALLINT,
    [NumDoc_tb] VARCHAR(15),
    [Data_tb] DATETIME,
    [BcoDeb_tb] SMALLINT,
    [ContaDeb_tb] VARCHAR(20),
    [BcoCred_tb] SMALLINT,
    [ContaCred_tb] VARCHAR(20),
    [Valor_tb] NUMERIC(18,6),
    [UsrAlt_tb] VARCHAR(8),
    [Obs_tb] VARCHAR(50),
    [Tipo_tb] TINYINT,
    [Status_tb] TINYINT,
    [HistLanc_tb] VARCHAR(500),
    [CategMovFin_tb] VARCHAR(5),
    [Anexos_Tb] TINYINT,
    [UsrCad_tb] VARCHAR(8),
    [DataCad_tb] DATETIME,
    [DataAlt_tb] DATETIME,
    [NossoNumero_tb] VARCHAR(20),
    [FormaPgto_tb] VARCHAR(5),
    [TipoPgto_tb] TINYINT,
    [CapDebito_tb] VARCHAR(30),
    [CapCredito_tb] VARCHAR(30),
    [EmpresaCred_tb] SMALLINT,
    [HistLancCred_tb] VARCHAR(500),
    [TipoTransf_tb] TINYINT,
    [Externa_tb] BIT,
    [ObraDeb_tb] VARCHAR(5),
    [ObraCred_tb] VARCHAR(5),
    [ConvenioConta_tb] VARCHAR(25),
    [CategMovFinDebito_tb] VARCHAR(5),
    [DataExtratoAud_tb] DATETIME,
    [EnviarSPEDReinf_tb] BIT,
    [CodigoTnrr_tb] VARCHAR(5),
    PRIMARY KEY ([BcoDeb_tb], [ContaDeb_tb], [Data_tb], [Empresa_tb], [NumDoc_tb])
);
CREATE TABLE [UnidadeDetalhe] (
    [Empresa_udt] SMALLINT,
    [Prod_udt] INT,
    [NumPer_udt] INT,
    [ComplEnd_udt] VARCHAR(100),
    [ReferEnd_udt] VARCHAR(80),
    [DiasAlugar_udt] SMALLINT,
    [PorcTaxaAdm_udt] NUMERIC(18,6),
    [ValCondominio_udt] NUMERIC(18,6),
    [CodPesCapta_udt] INT,
    [DataCapta_udt] DATETIME,
    [UsrCad_udt] VARCHAR(8),
    [DataCad_udt] DATETIME,
    [TipoContrato_udt] TINYINT,
    [NumEdf_udt] INT,
    [NumFin_udt] SMALLINT,
    [NumBrrLogBrr_udt] INT,
    [NumLogrLogBrr_udt] INT,
    [Anuncio_udt] NTEXT,
    [CodPesRespon_udt] INT,
    [ReterPrimAluguel_udt] TINYINT,
    [NaoDeclaraDimob_udt] BIT,
    [TipoImovel_Udt] TINYINT,
    [Descr_udt] NTEXT,
    [QtdeParcPrimAluguel_udt] SMALLINT,
    [PorcPrimAluguel_udt] NUMERIC(5,2),
    [QtdeAnuncio_udt] SMALLINT,
    [QtdeQuarto_udt] SMALLINT,
    [QtdeSuite_udt] SMALLINT,
    [QtdeGaragem_udt] SMALLINT,
    [TipoUnidShop_udt] TINYINT,
    [NumLojaShop_udt] VARCHAR(10),
    [FrenteShop_udt] NUMERIC(11,2),
    [LarguraShop_udt] NUMERIC(11,2),
    [ProfundShop_udt] NUMERIC(11,2),
    [AreaUtilConstruida_udt] NUMERIC(11,2),
    [NumFatorLocal_udt] INT,
    [DataContrato_udt] DATETIME,
    [UnidadesCRD_udt] NUMERIC(18,15),
    [ValorM2_udt] NUMERIC(18,6),
    [PorcentCRD_udt] NUMERIC(18,15),
    [AreaTotalConstruida_udt] NUMERIC(11,2),
    [NumEnd_udt] VARCHAR(20),
    [AreaTerreno_udt] NUMERIC(11,2),
    [QtdeBanheiros_udt] SMALLINT,
    [TipoImovelDAI_udt] VARCHAR(2),
    [NumQT_udt] BIGINT,
    [Pavimento_udt] SMALLINT,
    [IdentificacaoOnus_udt] SMALLINT,
    [ClassificacaoDirecionamento_udt] SMALLINT,
    [StatusUnidade_udt] SMALLINT,
    [TipoUnidMultipropriedade_udt] TINYINT,
    [NumUnidFisica_udt] INT,
    PRIMARY KEY ([Empresa_udt], [NumPer_udt], [Prod_udt])
);
CREATE TABLE [UnidadePer] (
    [Empresa_unid] SMALLINT,
    [Prod_unid] INT,
    [NumPer_unid] INT,
    [Obra_unid] VARCHAR(5),
    [Qtde_unid] NUMERIC(18,6),
    [Vendido_unid] TINYINT,
    [Codigo_Unid] VARCHAR(5),
    [PorcentPr_Unid] NUMERIC(18,6),
    [C1_unid] VARCHAR(175),
    [C2_unid] VARCHAR(175),
    [C3_unid] VARCHAR(175),
    [C4_unid] VARCHAR(175),
    [C5_unid] VARCHAR(175),
    [C6_unid] VARCHAR(175),
    [C7_unid] VARCHAR(175),
    [C8_unid] VARCHAR(175),
    [C9_unid] VARCHAR(175),
    [C10_unid] VARCHAR(175),
    [C11_unid] VARCHAR(175),
    [C12_unid] VARCHAR(175),
    [C13_unid] VARCHAR(175),
    [C14_unid] VARCHAR(175),
    [C15_unid] VARCHAR(175),
    [C16_unid] VARCHAR(175),
    [C17_unid] VARCHAR(175),
    [C18_unid] VARCHAR(175),
    [C19_unid] VARCHAR(175),
    [C20_unid] VARCHAR(175),
    [C21_unid] VARCHAR(175),
    [C22_unid] VARCHAR(175),
    [C23_unid] VARCHAR(175),
    [C24_unid] VARCHAR(175),
    [C25_unid] VARCHAR(175),
    [C26_unid] VARCHAR(175),
    [C27_unid] VARCHAR(175),
    [C28_unid] VARCHAR(175),
    [C29_unid] VARCHAR(175),
    [C30_unid] VARCHAR(175),
    [C31_unid] VARCHAR(175),
    [C32_unid] VARCHAR(175),
    [C33_unid] VARCHAR(175),
    [C34_unid] VARCHAR(175),
    [C35_unid] VARCHAR(175),
    [C36_unid] VARCHAR(175),
    [C37_unid] VARCHAR(175),
    [C38_unid] VARCHAR(175),
    [C39_unid] VARCHAR(175),
    [C40_unid] VARCHAR(175),
    [C41_unid] VARCHAR(175),
    [C42_unid] VARCHAR(175),
    [C43_unid] VARCHAR(175),
    [C44_unid] VARCHAR(175),
    [C45_unid] VARCHAR(175),
    [Anexos_unid] TINYINT,
    [Identificador_unid] VARCHAR(30),
    [UsrCad_unid] VARCHAR(8),
    [DataCad_unid] DATETIME,
    [ValPreco_unid] NUMERIC(18,6),
    [FracaoIdeal_unid] NUMERIC(18,15),
    [NumObe_unid] INT,
    [ObjEspelhoTop_unid] INT,
    [ObjEspelhoLeft_unid] INT,
    [PorcentComissao_unid] NUMERIC(18,6),
    [CodTipProd_unid] VARCHAR(30),
    [NumCategStatus_unid] INT,
    [FracaoIdealDecimal_unid] NUMERIC(18,17),
    [DataEntregaChaves_unid] DATETIME,
    [DataReconhecimentoReceitaMapa_unid] DATETIME,
    [UnidadeVendidaDacao_unid] BIT,
    PRIMARY KEY ([Empresa_unid], [NumPer_unid], [Prod_unid])
);
CREATE TABLE [VendaCarteiraReceberRecebida] (
    [Id_vcr] INT IDENTITY(1,1),
    [Idvc_vcr] INT,
    [Excluida_vcr] BIT,
    [Empresa_vcr] SMALLINT,
    [Obra_vcr] VARCHAR(5),
    [NumVend_vcr] INT,
    [Tipo_vcr] VARCHAR(3),
    [NumParc_vcr] INT,
    [NumParcGer_vcr] INT,
    [DataContabil_vcr] DATETIME,
    [DataEstorno_vcr] DATETIME,
    [Cap_vcr] VARCHAR(30),
    [PadraoCobrancaOriginal_vcr] INT,
    [UsrCad_vcr] VARCHAR(8),
    [DataCad_vcr] DATETIME,
    [UsrExclusao_vcr] VARCHAR(8),
    [TipoExclusao_vcr] TINYINT,
    [Valor_vcr] NUMERIC(18,6),
    [ValorPrincipalPrice_vcr] NUMERIC(18,6),
    [CapJuros_vcr] VARCHAR(30),
    [VlJurosParc_vcr] NUMERIC(18,6),
    [ValorJurosPrice_vcr] NUMERIC(18,6),
    [VlJurosParcEmb_vcr] NUMERIC(18,6),
    [CapCorrecao_vcr] VARCHAR(30),
    [VlCorrecao_vcr] NUMERIC(18,6),
    [VlCorrecaoEmb_vcr] NUMERIC(18,6),
    [CapMulta_vcr] VARCHAR(30),
    [VlMulta_vcr] NUMERIC(18,6),
    [CapJurosAtr_vcr] VARCHAR(30),
    [VlJuros_vcr] NUMERIC(18,6),
    [CapCorrecaoAtr_vcr] VARCHAR(30),
    [VlCorrecaoAtr_vcr] NUMERIC(18,6),
    [CapDescontoAntec_vcr] VARCHAR(30),
    [VlrDescAdiant_vcr] NUMERIC(18,6),
    [CapTaxaBol_vcr] VARCHAR(30),
    [VlTaxaBol_vcr] NUMERIC(18,6),
    [CapDescontoCusta_vcr] VARCHAR(30),
    [ValDescontoCusta_vcr] NUMERIC(18,6),
    [ValDescontoImposto_vcr] NUMERIC(18,6),
    [CapRepasse_vcr] VARCHAR(30),
    [CapAcrescimo_vcr] VARCHAR(30),
    [CapDesconto_vcr] VARCHAR(30),
    [CapDescontoCondicional_vcr] VARCHAR(30),
    [Data_vcr] DATETIME,
    [StatusEnvioParcelaFidc_vcr] VARCHAR(1),
    PRIMARY KEY ([Id_vcr])
);
CREATE TABLE [VendaDistrato] (
    [Empresa_vdd] SMALLINT,
    [Obra_vdd] VARCHAR(5),
    [NumVend_vdd] INT,
    [NumVhist_vdd] INT,
    [DataCalculo_vdd] DATETIME,
    [DataCad_vdd] DATETIME,
    [UsrCad_vdd] VARCHAR(8),
    [DataAprov_vdd] DATETIME,
    [UsrAprov_vdd] VARCHAR(8),
    [StatusAprov_vdd] TINYINT,
    [EmpresaProc_vdd] SMALLINT,
    [ObraProc_vdd] VARCHAR(5),
    [NumProc_vdd] INT,
    [CorrigirProd_vdd] TINYINT,
    [ComPlanoIdxProd_vdd] TINYINT,
    [CodIdxProd_vdd] VARCHAR(5),
    [GrupoIdxProd_vdd] TINYINT,
    [CorrigirParc_vdd] TINYINT,
    [ComPlanoIdxParc_vdd] TINYINT,
    [CodIdxParc_vdd] VARCHAR(5),
    [CorrigirCustaSeg_vdd] TINYINT,
    [DevPorcMin_vdd] TINYINT,
    [PorcMinRec_vdd] NUMERIC(18,6),
    [AbaterCustaSeg_vdd] TINYINT,
    [AbaterDesc_vdd] TINYINT,
    [NumParcDev_vdd] TINYINT,
    [ValTotDistrato_vdd] NUMERIC(18,6),
    [ValCessao_vdd] NUMERIC(18,6),
    [Anexos_vdd] TINYINT,
    [DataVenc_vdd] DATETIME,
    [FrequenciaDia_vdd] SMALLINT,
    [GerarProcPgto_vdd] BIT,
    [TipoDistrato_vdd] TINYINT,
    [DataAssinatura_vdd] DATETIME,
    [CategDistrato_vdd] VARCHAR(5),
    [PermitirGerarProcDistNaoAprov_vdd] BIT,
    [EmpresaBanco_vdd] SMALLINT,
    [NumeroBanco_vdd] SMALLINT,
    [ContaBanco_vdd] VARCHAR(20),
    [Num_vdd] INT,
    [TipoAditivo_vdd] TINYINT,
    PRIMARY KEY ([Empresa_vdd], [NumVend_vdd], [NumVhist_vdd], [Num_vdd], [Obra_vdd])
);
CREATE TABLE [Vendas] (
    [Empresa_ven] SMALLINT,
    [Obra_Ven] VARCHAR(5),
    [Num_Ven] INT,
    [Contrato_Ven] INT,
    [Vendedor_Ven] INT,
    [Cliente_Ven] INT,
    [ValorTot_Ven] NUMERIC(18,6),
    [Juros_Ven] NUMERIC(18,15),
    [Multa_Ven] NUMERIC(18,6),
    [Desconto_Ven] NUMERIC(18,6),
    [User_Ven] VARCHAR(8),
    [IntExt_Ven] VARCHAR(1),
    [Data_Ven] DATETIME,
    [Status_Ven] TINYINT,
    [UserStatus_Ven] VARCHAR(8),
    [Acrescimo_Ven] NUMERIC(18,6),
    [PlanoIndexador_Ven] TINYINT,
    [JurContrato_ven] TINYINT,
    [Adiantamento_ven] TINYINT,
    [StatusEscritura_Ven] VARCHAR(255),
    [StatusCobranca_Ven] VARCHAR(255),
    [VlrCorretagem_Ven] NUMERIC(18,6),
    [VlrLiberarCorretor_Ven] NUMERIC(18,6),
    [ReajusteAnual_Ven] TINYINT,
    [GerarResiduo_Ven] TINYINT,
    [CarenciaAtraso_Ven] SMALLINT,
    [RetroagirIdx_Ven] SMALLINT,
    [DataBaseResiduo_Ven] DATETIME,
    [CorrecaoAtr_Ven] TINYINT,
    [CorrecaoProRata_Ven] TINYINT,
    [Anexos_ven] TINYINT,
    [DataCessao_Ven] DATETIME,
    [DataCancel_Ven] DATETIME,
    [CodDvg_Ven] SMALLINT,
    [NumFin_Ven] SMALLINT,
    [AniversarioContr_Ven] TINYINT,
    [CobrarTaxaBol_Ven] TINYINT,
    [DataCad_Ven] DATETIME,
    [AlmoxCentral_Ven] TINYINT,
    [ObraFiscal_Ven] VARCHAR(5),
    [TipoVenda_Ven] TINYINT,
    [DiaRepasse_Ven] TINYINT,
    [ValProvisaoCurto_Ven] NUMERIC(18,6),
    [ValProvisaoLongo_Ven] NUMERIC(18,6),
    [CapProvisaoCurto_Ven] VARCHAR(30),
    [CapProvisaoLongo_Ven] VARCHAR(30),
    [CarenciaAtrasoCorrecao_ven] SMALLINT,
    [AntecipaCorrecao_ven] TINYINT,
    [CobrarJurosRecPosChave_ven] TINYINT,
    [DataIniContrato_Ven] DATETIME,
    [DataFimContrato_Ven] DATETIME,
    [TipoFianca_ven] TINYINT,
    [Txt1Fianca_ven] VARCHAR(150),
    [Txt2Fianca_ven] VARCHAR(150),
    [Txt3Fianca_ven] VARCHAR(150),
    [DataFianca_ven] DATETIME,
    [ValFianca_ven] NUMERIC(18,6),
    [NomeSegIncendio_ven] VARCHAR(150),
    [ApoliceSegIncendio_ven] VARCHAR(50),
    [ValSegIncendio_ven] NUMERIC(18,6),
    [DataVencSegIncendio_ven] DATETIME,
    [MultaFracionada_ven] BIT,
    [AntecipaJurosLinear_ven] BIT,
    [ValDescontoImposto_ven] NUMERIC(18,6),
    [PeriodoMesReajuste_ven] SMALLINT,
    [HistLanc_ven] VARCHAR(500),
    [HistLancRec_ven] VARCHAR(500),
    [HistLancJurosCorrecao_ven] VARCHAR(500),
    [ZerarCorrecaoNegativa_ven] BIT,
    [JuroAtrasoMensal_ven] BIT,
    [CorrecaoCrescente_ven] BIT,
    [SPEDPisCofins_ven] BIT,
    [CorrecaoAtrasoPerson_ven] BIT,
    [ContratoCEF_ven] VARCHAR(20),
    [Atividade_ven] TINYINT,
    [ValProvisaoCurtoBaixa_ven] NUMERIC(18,6),
    [ValProvisaoLongoBaixa_ven] NUMERIC(18,6),
    [ValProvisaoCurtoCessao_ven] NUMERIC(18,6),
    [ValProvisaoLongoCessao_ven] NUMERIC(18,6),
    [CapProvisaoCurtoBaixa_ven] VARCHAR(30),
    [CapProvisaoLongoBaixa_ven] VARCHAR(30),
    [HistLancBaixaProvisao_ven] VARCHAR(500),
    [Validador_ven] NUMERIC(22,14),
    [JurosAnual_ven] TINYINT,
    [PeriodoMesJuros_ven] SMALLINT,
    [ValPrestServico_ven] NUMERIC(18,6),
    [AnteciparCorrecaoProxPer_ven] BIT,
    [RET_ven] BIT,
    [NumRet_ven] SMALLINT,
    [NumCsf_ven] INT,
    [UtilizarDescUltimaParc_ven] BIT,
    PRIMARY KEY ([Empresa_ven], [Num_Ven], [Obra_Ven])
);
CREATE TABLE [VendasConfigRecebiveis] (
    [Empresa_vcr] SMALLINT,
    [Obra_vcr] VARCHAR(5),
    [NumVen_vcr] INT,
    [TipoContrato_vcr] TINYINT,
    [TipoAmortizacao_vcr] TINYINT,
    [IndicePreObra_vcr] TINYINT,
    [IndicePosObra_vcr] TINYINT,
    [JurosAnual_vcr] NUMERIC(18,15),
    [AplicacaoJuros_vcr] TINYINT,
    PRIMARY KEY ([Empresa_vcr], [NumVen_vcr], [Obra_vcr])
);
CREATE TABLE [VendasRecebidas] (
    [PeriodoMesReajuste_vrec] SMALLINT,
    [HistLanc_vrec] VARCHAR(500),
    [HistLancRec_vrec] VARCHAR(500),
    [HistLancJurosCorrecao_vrec] VARCHAR(500),
    [ZerarCorrecaoNegativa_vrec] BIT,
    [JuroAtrasoMensal_vrec] BIT,
    [CorrecaoCrescente_VRec] BIT,
    [SPEDPisCofins_vrec] BIT,
    [CorrecaoAtrasoPerson_vrec] BIT,
    [ContratoCEF_vrec] VARCHAR(20),
    [Atividade_vrec] TINYINT,
    [ValProvisaoCurtoBaixa_vrec] NUMERIC(18,6),
    [ValProvisaoLongoBaixa_vrec] NUMERIC(18,6),
    [ValProvisaoCurtoCessao_vrec] NUMERIC(18,6),
    [ValProvisaoLongoCessao_vrec] NUMERIC(18,6),
    [CapProvisaoCurtoBaixa_vrec] VARCHAR(30),
    [CapProvisaoLongoBaixa_vrec] VARCHAR(30),
    [HistLancBaixaProvisao_vrec] VARCHAR(500),
    [Validador_vrec] NUMERIC(22,14),
    [JurosAnual_vrec] TINYINT,
    [PeriodoMesJuros_vrec] SMALLINT,
    [ValPrestServico_vrec] NUMERIC(18,6),
    [AnteciparCorrecaoProxPer_vrec] BIT,
    [RET_vrec] BIT,
    [NumRet_vrec] SMALLINT,
    [NumCsf_vrec] INT,
    [UtilizarDescUltimaParc_vrec] BIT,
    [Empresa_vrec] SMALLINT,
    [Num_VRec] INT,
    [Obra_VRec] VARCHAR(5),
    [Contrato_VRec] INT,
    [Vendedor_VRec] INT,
    [Cliente_VRec] INT,
    [ValorTot_VRec] NUMERIC(18,6),
    [Juros_VRec] NUMERIC(18,15),
    [Multa_VRec] NUMERIC(18,6),
    [Desconto_VRec] NUMERIC(18,6),
    [User_VRec] VARCHAR(8),
    [IntExt_VRec] VARCHAR(1),
    [Data_VRec] DATETIME,
    [Status_VRec] TINYINT,
    [UserStatus_VRec] VARCHAR(8),
    [Acrescimo_VRec] NUMERIC(18,6),
    [PlanoIndexador_VRec] TINYINT,
    [JurContrato_VRec] TINYINT,
    [Adiantamento_VRec] TINYINT,
    [StatusEscritura_VRec] VARCHAR(255),
    [StatusCobranca_VRec] VARCHAR(255),
    [VlrCorretagem_VRec] NUMERIC(18,6),
    [VlrLiberarCorretor_VRec] NUMERIC(18,6),
    [ReajusteAnual_VRec] TINYINT,
    [GerarResiduo_VRec] TINYINT,
    [CarenciaAtraso_VRec] SMALLINT,
    [RetroagirIdx_VRec] SMALLINT,
    [DataBaseResiduo_Vrec] DATETIME,
    [CorrecaoAtr_VRec] TINYINT,
    [CorrecaoProRata_VRec] TINYINT,
    [Anexos_Vrec] TINYINT,
    [DataCessao_Vrec] DATETIME,
    [DataCancel_Vrec] DATETIME,
    [CodDvg_Vrec] SMALLINT,
    [NumFin_Vrec] SMALLINT,
    [AniversarioContr_Vrec] TINYINT,
    [CobrarTaxaBol_Vrec] TINYINT,
    [DataCad_Vrec] DATETIME,
    [AlmoxCentral_Vrec] TINYINT,
    [ObraFiscal_Vrec] VARCHAR(5),
    [TipoVenda_VRec] TINYINT,
    [DiaRepasse_VRec] TINYINT,
    [ValProvisaoCurto_Vrec] NUMERIC(18,6),
    [ValProvisaoLongo_VRec] NUMERIC(18,6),
    [CapProvisaoCurto_Vrec] VARCHAR(30),
    [CapProvisaoLongo_Vrec] VARCHAR(30),
    [CarenciaAtrasoCorrecao_Vrec] SMALLINT,
    [AntecipaCorrecao_Vrec] TINYINT,
    [CobrarJurosRecPosChave_Vrec] TINYINT,
    [DataIniContrato_Vrec] DATETIME,
    [DataFimContrato_Vrec] DATETIME,
    [TipoFianca_vrec] TINYINT,
    [Txt1Fianca_vrec] VARCHAR(150),
    [Txt2Fianca_vrec] VARCHAR(150),
    [Txt3Fianca_vrec] VARCHAR(150),
    [DataFianca_vrec] DATETIME,
    [ValFianca_vrec] NUMERIC(18,6),
    [NomeSegIncendio_vrec] VARCHAR(150),
    [ApoliceSegIncendio_vrec] VARCHAR(50),
    [ValSegIncendio_vrec] NUMERIC(18,6),
    [DataVencSegIncendio_vrec] DATETIME,
    [MultaFracionada_Vrec] BIT,
    [AntecipaJurosLinear_vrec] BIT,
    [ValDescontoImposto_vrec] NUMERIC(18,6),
    PRIMARY KEY ([Empresa_vrec], [Num_VRec], [Obra_VRec])
);
CREATE TABLE [CategSetTributacao] (
    [CodTipoTrib_catImp] TINYINT,
    [TipoImposto_catImp] TINYINT,
    [NumSet_catImp] SMALLINT,
    [NumContEmpreeSet_catImp] VARCHAR(40),
    [CodEmpreeSet_catImp] VARCHAR(50),
    [EmpSet_catImp] SMALLINT,
    [NumCatSet_catImp] INT,
    [AliqImposto_catImp] NUMERIC(9,6),
    [CodigoTv_catImp] VARCHAR(5),
    [UsrAlt_catImp] VARCHAR(8),
    [DataAlt_catImp] DATETIME,
    PRIMARY KEY ([CodEmpreeSet_catImp], [CodTipoTrib_catImp], [EmpSet_catImp], [NumContEmpreeSet_catImp], [NumSet_catImp], [TipoImposto_catImp])
);
CREATE TABLE [HistoricoPrecoInsGeral] (
    [Num_hpig] INT IDENTITY(1,1),
    [PrecoAnt_hpig] NUMERIC(18,6),
    [PrecoPos_hpig] NUMERIC(18,6),
    [DataAlt_hpig] DATETIME,
    [Origem_hpig] TINYINT,
    [DescrOrigem_hpig] VARCHAR(500),
    [UsrAlt_hpig] VARCHAR(8),
    [CodIns_hpig] VARCHAR(10),
    PRIMARY KEY ([Num_hpig])
);
CREATE TABLE [HistoricoPrecoOrcamento] (
    [Num_hpo] INT IDENTITY(1,1),
    [PrecoAnt_hpo] NUMERIC(18,6),
    [PrecoPos_hpo] NUMERIC(18,6),
    [DataAlt_hpo] DATETIME,
    [Origem_hpo] TINYINT,
    [DescrOrigem_hpo] VARCHAR(500),
    [UsrAlt_hpo] VARCHAR(8),
    [Empresa_hpo] SMALLINT,
    [Obra_hpo] VARCHAR(5),
    [CodOrc_hpo] INT,
    [CodIns_hpo] VARCHAR(10),
    PRIMARY KEY ([Num_hpo])
);
CREATE TABLE [ItensReajcontrato] (
    [Empresa_item] SMALLINT,
    [Contrato_item] INT,
    [CodReaj_item] SMALLINT,
    [DtBase_item] DATETIME,
    [Indice_item] VARCHAR(5),
    PRIMARY KEY ([CodReaj_item], [Contrato_item], [DtBase_item], [Empresa_item])
);
CREATE TABLE [Medicoes] (
    [Empresa_med] SMALLINT,
    [Contrato_med] INT,
    [Cod_med] INT,
    [Acres_med] NUMERIC(18,6),
    [Desc_med] NUMERIC(18,6),
    [Valor_med] NUMERIC(18,6),
    [DtCriacao_med] DATETIME,
    [Quem_med] VARCHAR(50),
    [Obs_med] VARCHAR(2000),
    [Status_med] TINYINT,
    [UsrAprov_med] VARCHAR(8),
    [DataAprov_med] DATETIME,
    [Ultima_med] TINYINT,
    [Anexos_med] TINYINT,
    [ValorExcedente_med] NUMERIC(18,6),
    [DescVinc_med] NUMERIC(18,6),
    [DataReajuste_med] DATETIME,
    [CalcAprov_med] BIT,
    [CodPes_med] INT,
    [NumCid_med] INT,
    [CodServicoNFSe_med] VARCHAR(10),
    PRIMARY KEY ([Cod_med], [Contrato_med], [Empresa_med])
);
CREATE TABLE [VoltaLogExecucao] (
    [Empresa_vle] SMALLINT,
    [Obra_vle] VARCHAR(5),
    [Mes_vle] DATETIME,
    [Num_vle] INT,
    [Tipo_vle] TINYINT,
    [Log_vle] TEXT,
    [DataExecucao_vle] DATETIME,
    [LogErro_vle] TINYINT,
    PRIMARY KEY ([Empresa_vle], [Mes_vle], [Num_vle], [Obra_vle])
);
CREATE TABLE [ArquivoVinculado] (
    [Num_arq] INT IDENTITY(1,1),
    [Identificador_arq] VARCHAR(100),
    [Empresa_arq] SMALLINT,
    [Caminho_arq] VARCHAR(500),
    [UsrCad_arq] VARCHAR(8),
    [DataCad_arq] DATETIME,
    [Origem_arq] TINYINT,
    [NumArc_arq] INT,
    [Compactado_arq] BIT,
    PRIMARY KEY ([Num_arq])
);
CREATE TABLE [Aplicacao] (
    [Empresa_apl] SMALLINT,
    [Banco_apl] SMALLINT,
    [Conta_apl] VARCHAR(20),
    [NumAplic_apl] INT,
    [Obs_apl] VARCHAR(50),
    [DataCad_apl] DATETIME,
    [UsrCad_apl] VARCHAR(8),
    [DataVenc_apl] DATETIME,
    [DataVencFatal_apl] DATETIME,
    [CodCategAplic_apl] SMALLINT,
    [CodTipoApl_apl] VARCHAR(5),
    [Obra_apl] VARCHAR(5),
    [Status_apl] TINYINT,
    [Agencia_apl] VARCHAR(10),
    PRIMARY KEY ([Banco_apl], [Conta_apl], [Empresa_apl], [NumAplic_apl])
);
CREATE TABLE [ArquivoCategoriaGrupos] (
    [Num_acg] INT IDENTITY(1,1),
    [Nome_acg] VARCHAR(100),
    PRIMARY KEY ([Num_acg])
);
CREATE TABLE [CapRHEstagiario] (
    [Num_CapRhEst] INT,
    [NatEstagio_CapRhEst] BIT,
    [NivEstagio_CapRhEst] TINYINT,
    [AreaAtuacao_CapRhEst] VARCHAR(100),
    [NrApol_CapRhEst] VARCHAR(30),
    [DtPrevTerm_CapRhEst] DATETIME,
    [InstEnsino_CapRhEst] INT,
    [DataAlt_CapRhEst] DATETIME,
    [UsrAlt_CapRhEst] VARCHAR(8),
    PRIMARY KEY ([Num_CapRhEst])
);
CREATE TABLE [CargoEmpresa] (
    [CodCargo_CarEmp] VARCHAR(5),
    [CodEmp_CarEmp] SMALLINT,
    [DataInicio_CarEmp] DATETIME,
    [DataTermino_CarEmp] DATETIME,
    [AtInat_CarEmp] TINYINT,
    [Anexos_CarEmp] TINYINT,
    [UsrAlt_CarEmp] VARCHAR(8),
    [DataAlt_CarEmp] DATETIME,
    [Descr_CarEmp] VARCHAR(255),
    [CodCbo_CarEmp] VARCHAR(10),
    PRIMARY KEY ([CodCargo_CarEmp], [CodEmp_CarEmp])
);
CREATE TABLE [CompInsGeral] (
    [Comp_cins] VARCHAR(10),
    [Ins_cins] VARCHAR(10),
    [Coef_cins] NUMERIC(18,6),
    [Tins_cins] TINYINT,
    [Tvenc_cins] VARCHAR(5),
    [Preco_cins] NUMERIC(18,6),
    [Moeda_cins] VARCHAR(5),
    [DtCot_cins] DATETIME,
    [Compra_cins] TINYINT,
    [Antec_cins] TINYINT,
    [Util_cins] TINYINT,
    [NCompra_cins] SMALLINT,
    [Est_cins] TINYINT,
    [TPagto_cins] TINYINT,
    [Categ_cins] VARCHAR(30),
    [IntExt_cins] VARCHAR(1),
    [G1G2_cins] TINYINT,
    [Cap_cins] VARCHAR(30),
    [Mao_cins] TINYINT,
    [Encargo_cins] TINYINT,
    [TCompra_cins] VARCHAR(5),
    [NTVenc_cins] SMALLINT,
    [DtVenc_cins] TINYINT,
    [Tipo_cins] TINYINT,
    [CoefProd_cins] NUMERIC(18,6),
    [CoefImProd_cins] NUMERIC(18,6),
    [DMT_cins] NUMERIC(18,6),
    [PrecoImProd_cins] NUMERIC(18,6),
    [CivilPes_cins] TINYINT,
    [Anexos_Cins] TINYINT,
    [Unid_cins] VARCHAR(5),
    PRIMARY KEY ([Comp_cins], [Ins_cins])
);
CREATE TABLE [ConfigObraManutenVendaAuto] (
    [Num_comv] BIGINT IDENTITY(1,1),
    [NumMva_comv] BIGINT,
    [Empresa_comv] SMALLINT,
    [Obra_comv] VARCHAR(5),
    [NumBoe_comv] INT,
    PRIMARY KEY ([Num_comv])
);
CREATE TABLE [ConfigSuprimentosGrupoDeEmpresa] (
    [CodGrpEmp_csge] VARCHAR(30),
    [ApropriaSIFrete_csge] TINYINT,
    [ProjecaoRequisicaoCompra_csge] TINYINT,
    [ImprimirEspecMapa_csge] TINYINT,
    [ImprimirEspecOrdemCompra_csge] TINYINT,
    [ImprimirEspecPedidoCompra_csge] TINYINT,
    [ImprimirEmailUsuarioOC_csge] TINYINT,
    [EmailSuprimentos_csge] VARCHAR(100),
    [TituloPedido_csge] VARCHAR(45),
    [TituloOrdemCompra_csge] VARCHAR(24),
    [TituloMapaCotacao_csge] VARCHAR(40),
    [TituloOrdemServico_csge] VARCHAR(24),
    [ObsOrdemCompraEmpresa_csge] VARCHAR(3000),
    [ObsOrdemCompraFornec_csge] VARCHAR(3000),
    [ObsOrdemServicoEmpresa_csge] VARCHAR(3000),
    [ObsOrdemServiceFornec_csge] VARCHAR(3000),
    PRIMARY KEY ([CodGrpEmp_csge])
);
CREATE TABLE [Edificio] (
    [Num_edf] INT IDENTITY(1,1),
    [Desc_edf] VARCHAR(50),
    [UsrCad_edf] VARCHAR(8),
    [DataCad_edf] DATETIME,
    [DataConst_edf] DATETIME,
    [Andares_edf] SMALLINT,
    [Apartamentos_edf] TINYINT,
    [Anexos_edf] TINYINT,
    [Elevador_edf] TINYINT,
    [Sindico_edf] INT,
    [CondAntecipado_edf] TINYINT,
    [DiaVencCond_edf] TINYINT,
    [NumBrrLogBrr_edf] INT,
    [NumLogrLogBrr_edf] INT,
    [ComplEnd_edf] VARCHAR(100),
    [ReferEnd_edf] VARCHAR(500),
    PRIMARY KEY ([Num_edf])
);
CREATE TABLE [EstadoConservPat] (
    [Cod_EstCons] VARCHAR(10),
    [Descricao_EstCons] VARCHAR(150),
    [DataAlt_EstCons] DATETIME,
    [UsrAlt_EstCons] VARCHAR(8),
    PRIMARY KEY ([Cod_EstCons])
);
CREATE TABLE [EventoWebhook] (
    [Codigo_ewk] INT IDENTITY(1,1),
    [Evento_ewk] VARCHAR(20),
    [Descricao_ewk] VARCHAR(255),
    PRIMARY KEY ([Codigo_ewk])
);
CREATE TABLE [Formulario] (
    [Num_Form] SMALLINT,
    [Descr_Form] VARCHAR(70),
    [DataAlt_Form] DATETIME,
    [UsrAlt_Form] VARCHAR(8),
    [Anexos_Form] TINYINT,
    [AtInat_form] TINYINT,
    [RespObrigat_Form] TINYINT,
    PRIMARY KEY ([Num_Form])
);
CREATE TABLE [GruposDeObraPlanejamentos] (
    [CodGrupo_gop] VARCHAR(30),
    [NumPpl_gop] INT,
    [UsrCad_gop] VARCHAR(8),
    [DataCad_gop] DATETIME,
    PRIMARY KEY ([CodGrupo_gop], [NumPpl_gop])
);
CREATE TABLE [HistoricoProvDescFunc] (
    [Num_PDFunc] BIGINT IDENTITY(1,1),
    [CodProvDesc_PDFunc] SMALLINT,
    [NumCapRH_PDFunc] INT,
    [CodEmp_PDFunc] SMALLINT,
    [Descricao_PDFunc] VARCHAR(50),
    [Tipo_PDFunc] VARCHAR(1),
    [TipoCalculo_PDFunc] TINYINT,
    [QtdeValor_PDFunc] VARCHAR(1),
    [Porcentual_PDFunc] NUMERIC(18,6),
    [BaseCalculo_PDFunc] TINYINT,
    [HoraExtraDSR_PDFunc] VARCHAR(1),
    [PorcDSR_PDFunc] NUMERIC(18,6),
    [RAIS_PDFunc] TINYINT,
    [CategDirf_PDFunc] TINYINT,
    [Rescisao_PDFunc] TINYINT,
    [Irrf_PDFunc] VARCHAR(1),
    [Inss_PDFunc] VARCHAR(1),
    [Fgts_PDFunc] VARCHAR(1),
    [DecTerceiro_PDFunc] TINYINT,
    [Ferias_PDFunc] TINYINT,
    [PensaoAl_PDFunc] TINYINT,
    [ContSindical_PDFunc] TINYINT,
    [BaseAdtoQuinz_PDFunc] TINYINT,
    [AtInat_PDFunc] TINYINT,
    [VerbaIrrf_PDFunc] TINYINT,
    [VerbaDec_PDFunc] TINYINT,
    [VerbaInss_PDFunc] TINYINT,
    [Fixo_PDFunc] TINYINT,
    [ValorLimite_PDFunc] NUMERIC(18,6),
    [ValorExterno_PDFunc] NUMERIC(18,6),
    [Instituto_PDFunc] TINYINT,
    [UsrCad_PDFunc] VARCHAR(8),
    [DataCad_PDFunc] DATETIME,
    [CodEntidade_PDFunc] INT,
    [Cap_PDFunc] VARCHAR(30),
    [UsrAlt_PDFunc] VARCHAR(8),
    [DataAlt_PDFunc] DATETIME,
    [Retencao_PDFunc] BIT,
    [CodTv_PDFunc] VARCHAR(5),
    [CodPesFav_PDFunc] INT,
    [ChequeNominal_PDFunc] VARCHAR(150),
    [DiasTrab_PDFunc] BIT,
    [CodEventoRes_PDFunc] VARCHAR(10),
    [CodEventoPonto_PDFunc] VARCHAR(20),
    [Anexos_PDFunc] TINYINT,
    [Salario_PDFunc] TINYINT,
    [Natureza_PDFunc] VARCHAR(20),
    [NumProcINSS_PDFunc] INT,
    [NumProcIRRF_PDFunc] INT,
    [NumProcFGTS_PDFunc] INT,
    [VerbaIrrfPlr_PDFunc] TINYINT,
    [DiasHoras_PDFunc] VARCHAR(1),
    [CodIncINSS_PDFunc] VARCHAR(2),
    [CodIncIRRF_PDFunc] VARCHAR(4),
    [CodIncFGTS_PDFunc] VARCHAR(2),
    [ExtensaoDecisao_PDFunc] TINYINT,
    [InicioValidade_PDFunc] DATETIME,
    [TerminoValidade_PDFunc] DATETIME,
    [DiasTrabDescFolha_PDFunc] TINYINT,
    [DiasTrabDescAdiant_PDFunc] TINYINT,
    [DiasTrabDescRescisao_PDFunc] TINYINT,
    [CapEstorno_PDFunc] VARCHAR(30),
    [Observacao_PDFunc] VARCHAR(155),
    [DataInicio_PDFunc] DATETIME,
    [DataTermino_PDFunc] DATETIME,
    [Acao_PDFunc] TINYINT,
    [CodEvento_PDFunc] BIGINT,
    [Alocacao_PDFunc] TINYINT,
    [AlocacaoDiasTrabDesc_PDFunc] TINYINT,
    [TipoHistorico_PDFunc] BIT,
    [IncImp_PDFunc] INT,
    PRIMARY KEY ([Num_PDFunc])
);
CREATE TABLE [Indices] (
    [Cod_idx] VARCHAR(5),
    [Descr_idx] VARCHAR(30),
    [Tipo_idx] TINYINT,
    [IntSing_idx] VARCHAR(20),
    [IntPl_idx] VARCHAR(20),
    [FracSing_idx] VARCHAR(20),
    [FracPl_idx] VARCHAR(20),
    [AtInat_idx] TINYINT,
    [Anexos_idx] TINYINT,
    [DataCad_idx] DATETIME,
    [UsrCad_idx] VARCHAR(8),
    [DeParaWebService_idx] VARCHAR(25),
    [DiasCarenciaFechamento_idx] INT,
    [AtualizaAutomatico_idx] BIT,
    [TipoIndice_idx] TINYINT,
    PRIMARY KEY ([Cod_idx])
);
CREATE TABLE [JustificativaItensCot] (
    [Num_jus] INT IDENTITY(1,1),
    [Empresa_jus] SMALLINT,
    [Obra_jus] VARCHAR(5),
    [Insumo_jus] VARCHAR(10),
    [NumPedido_jus] INT,
    [ItemPed_jus] SMALLINT,
    [TipoItem_jus] BIT,
    [Justificativa_jus] VARCHAR(250),
    [Tipo_jus] TINYINT,
    [DataCad_jus] DATETIME,
    [UsrCad_jus] VARCHAR(8),
    [NumJustificativaPadrao_jus] INT,
    PRIMARY KEY ([NumJustificativaPadrao_jus], [Num_jus])
);
CREATE TABLE [ManifestoEletronicoDocVinculadosEnt] (
    [Num_medve] INT IDENTITY(1,1),
    [NumMemd_medve] INT,
    [EmpresaNfe_medve] SMALLINT,
    [NumNfe_medve] INT,
    PRIMARY KEY ([Num_medve])
);
CREATE TABLE [ParcelasRelacionadas] (
    [ID_prp] BIGINT IDENTITY(1,1),
    [IDrap_prp] BIGINT,
    [Banco_prp] SMALLINT,
    [SeuNumero_prp] BIGINT,
    [Empresa_prp] SMALLINT,
    [Obra_prp] VARCHAR(5),
    [NumVendProp_prp] INT,
    [NumParc_prp] INT,
    [NumParcGer_prp] INT,
    [TipoParc_prp] VARCHAR(3),
    [TipoContrato_prp] TINYINT,
    [TipoOperacao_prp] VARCHAR(50),
    [Observacao_prp] TEXT,
    PRIMARY KEY ([ID_prp])
);
CREATE TABLE [PastasConsultaGeral] (
    [Cod_pcg] VARCHAR(32),
    [Descr_pcg] VARCHAR(32),
    [UsrCad_pcg] VARCHAR(8),
    [DataCad_pcg] DATETIME,
    [IntExt_pcg] TINYINT,
    PRIMARY KEY ([Cod_pcg], [IntExt_pcg])
);
CREATE TABLE [PlanInsumo] (
    [Empresa_pi] SMALLINT,
    [Item_pi] VARCHAR(50),
    [Serv_pi] VARCHAR(10),
    [Prod_pi] INT,
    [Contrato_pi] INT,
    [Obra_pi] VARCHAR(5),
    [CodIns_pi] VARCHAR(10),
    [AtInat_pi] TINYINT,
    [UsrAlt_pi] VARCHAR(8),
    [DataAlt_pi] DATETIME,
    [Num_pi] INT IDENTITY(1,1),
    [Origem_pi] TINYINT,
    PRIMARY KEY ([CodIns_pi], [Contrato_pi], [Empresa_pi], [Item_pi], [Obra_pi], [Prod_pi], [Serv_pi])
);
CREATE TABLE [ProspectHistoricoRespons] (
    [NumProsp_phr] INT,
    [Num_phr] INT,
    [CodPesRespons_phr] INT,
    [DataCad_phr] DATETIME,
    [DataFim_phr] DATETIME,
    [Obs_phr] VARCHAR(100),
    [UsrCad_phr] VARCHAR(8),
    PRIMARY KEY ([NumProsp_phr], [Num_phr])
);
CREATE TABLE [ProvDescFeriasDetalhe] (
    [CodProvDesc_PDFerD] SMALLINT,
    [NumCapRH_PDFerD] INT,
    [DataAnoAq_PDFerD] DATETIME,
    [NumFer_PDFerD] SMALLINT,
    [DataFolha_PDFerD] DATETIME,
    [CodDesconto_PDFerD] SMALLINT,
    [Valor_PDFerD] NUMERIC(18,6),
    PRIMARY KEY ([CodDesconto_PDFerD], [CodProvDesc_PDFerD], [DataAnoAq_PDFerD], [DataFolha_PDFerD], [NumCapRH_PDFerD], [NumFer_PDFerD])
);
CREATE TABLE [RegistrosArquivos] (
    [ID_rap] BIGINT IDENTITY(1,1),
    [IDarp_rap] BIGINT,
    [NumeroLinha_rap] INT,
    [TipoRegistro_rap] VARCHAR(30),
    [RegistroCompleto_rap] TEXT,
    [StatusProcessamento_rap] TINYINT,
    [Observacao_rap] TEXT,
    PRIMARY KEY ([ID_rap])
);
CREATE TABLE [Simulacoes] (
    [Empresa_sml] SMALLINT,
    [Numero_Sml] SMALLINT,
    [NumCot_sml] INT,
    [NumCond_Sml] TINYINT,
    [ValorTot_Sml] NUMERIC(18,6),
    [Data_Sml] DATETIME,
    [Usr_Sml] VARCHAR(8),
    [IpiTotal_Sml] NUMERIC(18,6),
    [Desconto_Sml] NUMERIC(18,6),
    [Aprovada_Sml] TINYINT,
    [Frete_Sml] TINYINT,
    [Anexos_sml] TINYINT,
    [NumCotG_sml] INT,
    [Origem_sml] TINYINT,
    [NumSmlG_sml] INT,
    PRIMARY KEY ([Empresa_sml], [NumCot_sml], [Numero_Sml])
);
CREATE TABLE [TipoImposto] (
    [Num_Imp] INT,
    [Descr_Imp] VARCHAR(50),
    [DataCad_Imp] DATETIME,
    [UsrCad_Imp] VARCHAR(8),
    [AtInat_Imp] TINYINT,
    [TipoImposto_imp] TINYINT,
    [Anexos_imp] TINYINT,
    PRIMARY KEY ([Num_Imp])
);
CREATE TABLE [VendaHist] (
    [Empresa_vhist] SMALLINT,
    [Obra_vhist] VARCHAR(5),
    [NumVend_vhist] INT,
    [Num_vhist] INT,
    [UsrCad_vhist] VARCHAR(8),
    [DataCad_vhist] DATETIME,
    [TipoMnt_vhist] TINYINT,
    [NumNovaVend_vhist] INT,
    [Juros_vhist] NUMERIC(18,15),
    [Multa_vhist] NUMERIC(18,6),
    [CarenciaAtraso_vhist] SMALLINT,
    [RetroagirIdx_vhist] SMALLINT,
    [DataBaseResiduo_vhist] DATETIME,
    [JurContrato_vhist] TINYINT,
    [GerarResiduo_vhist] TINYINT,
    [ReajusteAnual_vhist] TINYINT,
    [CorrecaoProRata_vhist] TINYINT,
    [CorrecaoAtr_vhist] TINYINT,
    [AniversarioContr_vhist] TINYINT,
    [PlanoIndexador_vhist] TINYINT,
    [CarenciaAtrasoCorrecao_vhist] SMALLINT,
    [AntecipaCorrecao_vhist] TINYINT,
    [CobrarJurosRecPosChave_vhist] TINYINT,
    [DataMnt_vhist] DATETIME,
    [ObraFiscal_vhist] VARCHAR(5),
    [MultaFracionada_vhist] BIT,
    [AntecipaJurosLinear_vhist] BIT,
    [PeriodoMesReajuste_vhist] SMALLINT,
    [Contrato_vhist] INT,
    [Vendedor_vhist] INT,
    [Cliente_vhist] INT,
    [ValorTot_vhist] NUMERIC(18,6),
    [ValDesconto_vhist] NUMERIC(18,6),
    [UsrCadVen_vhist] VARCHAR(8),
    [UsrStatus_vhist] VARCHAR(8),
    [IntExt_vhist] VARCHAR(1),
    [DataVen_vhist] DATETIME,
    [StatusVen_vhist] TINYINT,
    [ValAcrescimo_vhist] NUMERIC(18,6),
    [Adiantamento_vhist] TINYINT,
    [StatusEscritura_vhist] VARCHAR(255),
    [StatusCobranca_vhist] VARCHAR(255),
    [ValCorretagem_vhist] NUMERIC(18,6),
    [ValLiberarCorretor_vhist] NUMERIC(18,6),
    [Anexos_vhist] TINYINT,
    [DataCessao_vhist] DATETIME,
    [DataCancel_vhist] DATETIME,
    [CodDvg_vhist] SMALLINT,
    [NumFin_vhist] SMALLINT,
    [CobrarTaxaBol_vhist] TINYINT,
    [DataCadVen_vhist] DATETIME,
    [AlmoxCentral_vhist] TINYINT,
    [TipoVenda_vhist] TINYINT,
    [DiaRepasse_vhist] TINYINT,
    [ValProvisaoCurto_vhist] NUMERIC(18,6),
    [ValProvisaoLongo_vhist] NUMERIC(18,6),
    [CapProvisaoCurto_vhist] VARCHAR(30),
    [CapProvisaoLongo_vhist] VARCHAR(30),
    [DataIniContrato_vhist] DATETIME,
    [DataFimContrato_vhist] DATETIME,
    [TipoFianca_vhist] TINYINT,
    [Txt1Fianca_vhist] VARCHAR(150),
    [Txt2Fianca_vhist] VARCHAR(150),
    [Txt3Fianca_vhist] VARCHAR(150),
    [DataFianca_vhist] DATETIME,
    [ValFianca_vhist] NUMERIC(18,6),
    [NomeSegIncendio_vhist] VARCHAR(150),
    [ApoliceSegIncendio_vhist] VARCHAR(50),
    [ValSegIncendio_vhist] NUMERIC(18,6),
    [DataVencSegIncendio_vhist] DATETIME,
    [ValDescontoImposto_vhist] NUMERIC(18,6),
    [DataAprovacao_vhist] DATETIME,
    [UsrAprovacao_vhist] VARCHAR(8),
    [HistLanc_vhist] VARCHAR(500),
    [HistLancRec_vhist] VARCHAR(500),
    [HistLancJurosCorrecao_vhist] VARCHAR(500),
    [ZerarCorrecaoNegativa_vhist] BIT,
    [JuroAtrasoMensal_vhist] BIT,
    [CorrecaoCrescente_vhist] BIT,
    [SPEDPisCofins_vhist] BIT,
    [CorrecaoAtrasoPerson_vhist] BIT,
    [ContratoCEF_vhist] VARCHAR(20),
    [Atividade_vhist] TINYINT,
    [ValProvisaoCurtoBaixa_vhist] NUMERIC(18,6),
    [ValProvisaoLongoBaixa_vhist] NUMERIC(18,6),
    [ValProvisaoCurtoCessao_vhist] NUMERIC(18,6),
    [ValProvisaoLongoCessao_vhist] NUMERIC(18,6),
    [CapProvisaoCurtoBaixa_vhist] VARCHAR(30),
    [CapProvisaoLongoBaixa_vhist] VARCHAR(30),
    [HistLancBaixaProvisao_vhist] VARCHAR(500),
    [Validador_vhist] NUMERIC(22,14),
    [JurosAnual_vhist] TINYINT,
    [PeriodoMesJuros_vhist] SMALLINT,
    [ValPrestServico_vhist] NUMERIC(18,6),
    [AnteciparCorrecaoProxPer_vhist] BIT,
    [ValDescontoReneg_vhist] NUMERIC(18,6),
    [ValAcrescimoReneg_vhist] NUMERIC(18,6),
    [ValRenegociado_vhist] NUMERIC(18,6),
    [PendenteValidarAlcada_vhist] BIT,
    [RET_vhist] BIT,
    [NumRet_vhist] SMALLINT,
    [NumCsf_vhist] INT,
    [UtilizarDescUltimaParc_vhist] BIT,
    [DataAssinaturaCessao_vhist] DATETIME,
    PRIMARY KEY ([Empresa_vhist], [NumVend_vhist], [Num_vhist], [Obra_vhist])
);
CREATE TABLE [VinculoEstoqueSIMob] (
    [NumVinc_reitensSI] BIGINT IDENTITY(1,1),
    [NumReqEst_reitensSi] BIGINT,
    [NumItemReq_reitensSi] BIGINT,
    [EmpresaReqEst_reitensSi] SMALLINT,
    [ObraReqEst_reitensSi] VARCHAR(5),
    [InsumoItemReq_reitensSi] VARCHAR(10),
    [UnidadeItemReq_reitensSi] VARCHAR(10),
    [SaldoItemReq_reitensSi] NUMERIC(18,9),
    [QuantidadeItemReq_reitensSi] NUMERIC(18,9),
    [PrecoUnitItemReq_reitensSi] NUMERIC(18,9),
    [CasasDecItemReq_reitensSi] SMALLINT,
    [CategoriaInsumo_reitensSi] VARCHAR(10),
    [DescCategInsumo_reitensSi] VARCHAR(100),
    [CodContrato_reitensSi] BIGINT,
    [Item_reitensSi] VARCHAR(10),
    [MesReferencia_reitensSi] DATETIME,
    [NumeroItemContrato_reitensSi] INT,
    [Produto_reitensSi] BIGINT,
    [DescProduto_reitensSi] VARCHAR(100),
    [Servico_reitensSi] VARCHAR(10),
    [DescServico_reitensSi] VARCHAR(100),
    [Percent_reitensSi] NUMERIC(18,9),
    PRIMARY KEY ([NumVinc_reitensSI])
);
CREATE TABLE [ContaTributo] (
    [Tipo_ct] TINYINT,
    [Num_ct] INT,
    [Inscricao_ct] VARCHAR(30),
    [Apresentar_ct] TINYINT,
    [Empresa_ct] SMALLINT,
    [ProdUnid_ct] INT,
    [NumPerUnid_ct] INT,
    [UsrCad_ct] VARCHAR(8),
    [DataCad_ct] DATETIME,
    [RespFixo_ct] TINYINT,
    [Anexos_ct] TINYINT,
    [Descr_ct] VARCHAR(250),
    [NomeTitular_ct] VARCHAR(150),
    [EmpresaBanco_ct] SMALLINT,
    [NumeroBanco_ct] SMALLINT,
    [ContaBanco_ct] VARCHAR(20),
    PRIMARY KEY ([Num_ct], [Tipo_ct])
);
-- The description of each planning item: its row without a service in PlanTotal (the follow-ups of
-- contracts and the FVS read it by company, work, product, contract and item).
CREATE VIEW [VWDescrItensPl] AS
SELECT Empresa_plt AS Empresa_descitem, Obra_plt AS Obra_descitem, Prod_plt AS Produto_descitem,
       Contrato_plt AS Contrato_descitem, Item_plt AS Item_descitem, Descr_plt AS Descr_descitem
FROM PlanTotal
WHERE ISNULL(Serv_plt, '') = '';
-- Holidays (national by country, state by country and state, municipal by city) that the due-date
-- calculations skip; a fixed holiday (Fixo = 1) falls on its day and month every year.
CREATE TABLE [FeriadoNacional] (
    [CodNacao_FerNac] VARCHAR(5),
    [DataFeriado_FerNac] DATETIME,
    [Fixo_FerNac] TINYINT,
    PRIMARY KEY ([CodNacao_FerNac], [DataFeriado_FerNac])
);
CREATE TABLE [FeriadoEstadual] (
    [CodNacao_FerEst] VARCHAR(5),
    [DescUf_FerEst] VARCHAR(5),
    [DataFeriado_FerEst] DATETIME,
    [Fixo_FerEst] TINYINT,
    PRIMARY KEY ([CodNacao_FerEst], [DescUf_FerEst], [DataFeriado_FerEst])
);
CREATE TABLE [FeriadoMunicipal] (
    [NumCid_FerMun] INT,
    [DataFeriado_FerMun] DATETIME,
    [Fixo_FerMun] TINYINT,
    PRIMARY KEY ([NumCid_FerMun], [DataFeriado_FerMun])
);
-- The electronic payment types and forms of each bank (CNAB), and the forms each type is linked to.
CREATE TABLE [TipoPagamentoEletronico] (
    [Num_tpe] BIGINT,
    [NumBanco_tpe] INT,
    [CodTipo_tpe] VARCHAR(15),
    [DescricaoTipo_tpe] VARCHAR(100),
    [AtInat_tpe] BIT,
    PRIMARY KEY ([Num_tpe])
);
CREATE TABLE [FormaPagamentoEletronico] (
    [Num_fpe] BIGINT,
    [NumBanco_fpe] INT,
    [CodForma_fpe] VARCHAR(15),
    [DescricaoForma_fpe] VARCHAR(100),
    [AtInat_fpe] BIT,
    PRIMARY KEY ([Num_fpe])
);
CREATE TABLE [TipoFormaPagamentoEletronico] (
    [Numtpe_tfpe] BIGINT,
    [Numfpe_tfpe] BIGINT,
    PRIMARY KEY ([Numtpe_tfpe], [Numfpe_tfpe])
);
CREATE TABLE [PropostaComissaoParcelamento] (
    [NumProp_pcp] INT,
    [NumPcs_pcp] INT,
    [NumParcel_pcp] INT,
    [PorcentRec_pcp] NUMERIC(18,6),
    [PorcentParcCom_pcp] NUMERIC(18,6),
    [FormaLiberacao_pcp] TINYINT,
    [NumParcelaProposta_pcp] INT,
    [TipoPar_pcp] VARCHAR(3),
    [CodigoStatusEscritura_pcp] INT,
    [ParcelamentoAut_pcp] TINYINT,
    PRIMARY KEY ([NumParcel_pcp], [NumPcs_pcp], [NumProp_pcp])
);
-- The parts of the income statement (DRE) of a mask and year, their groups and the accounts of each group.
CREATE TABLE [DRE] (
    [NumMsc_dre] SMALLINT,
    [Ano_dre] SMALLINT,
    [Parte_dre] SMALLINT,
    [DescParte_dre] VARCHAR(100),
    [TipoCalculo_dre] TINYINT,
    [Ordem_dre] SMALLINT,
    [UsarSinalSaldo_dre] TINYINT,
    [DataCad_dre] DATETIME,
    [UsrCad_dre] VARCHAR(8),
    PRIMARY KEY ([NumMsc_dre], [Ano_dre], [Parte_dre])
);
CREATE TABLE [DREGrupo] (
    [NumMsc_dreg] SMALLINT,
    [Ano_dreg] SMALLINT,
    [Parte_dreg] SMALLINT,
    [Grupo_dreg] VARCHAR(25),
    [Desc_dreg] VARCHAR(100),
    [Ordem_dreg] SMALLINT,
    [DataCad_dreg] DATETIME,
    [UsrCad_dreg] VARCHAR(8),
    PRIMARY KEY ([NumMsc_dreg], [Ano_dreg], [Parte_dreg], [Grupo_dreg])
);
CREATE TABLE [DREConta] (
    [NumMsc_drec] SMALLINT,
    [Ano_drec] SMALLINT,
    [Conta_drec] VARCHAR(25),
    [Parte_drec] SMALLINT,
    [Grupo_drec] VARCHAR(25),
    [DataCad_drec] DATETIME,
    [UsrCad_drec] VARCHAR(8),
    PRIMARY KEY ([NumMsc_drec], [Ano_drec], [Conta_drec], [Parte_drec], [Grupo_drec])
);
-- The groups of the balance sheet of a mask and year (Tipo 1: assets, 2: liabilities) and the accounts of each group.
CREATE TABLE [BalancoGrupo] (
    [NumMsc_balg] SMALLINT,
    [Ano_balg] SMALLINT,
    [Tipo_balg] TINYINT,
    [Grupo_balg] VARCHAR(25),
    [Desc_balg] VARCHAR(100),
    [TipoGrupo_balg] SMALLINT,
    [Ordem_balg] SMALLINT,
    [UsrCad_balg] VARCHAR(8),
    [DataCad_balg] DATETIME,
    PRIMARY KEY ([NumMsc_balg], [Ano_balg], [Tipo_balg], [Grupo_balg])
);
CREATE TABLE [BalancoConta] (
    [NumMsc_balc] SMALLINT,
    [Ano_balc] SMALLINT,
    [Tipo_balc] TINYINT,
    [Grupo_balc] VARCHAR(25),
    [Conta_balc] VARCHAR(25),
    [UsrCad_balc] VARCHAR(8),
    [DataCad_balc] DATETIME,
    PRIMARY KEY ([NumMsc_balc], [Ano_balc], [Tipo_balc], [Grupo_balc], [Conta_balc])
);
-- The payment processes, open (Dados_Proc) and paid (ContasPagas), one row each.
CREATE VIEW [vwDadosProc] AS
SELECT Empresa_proc AS Empresa_dproc, Obra_Proc AS Obra_dproc, Num_Proc AS NumProc_dproc, CodForn_Proc AS CodForn_dproc,
       Data_Proc AS DataProc_dproc, NumCot_Proc AS NumCot_dproc, TipoDoc_Proc AS TipoProc_dproc, CodMed_Proc AS CodMed_dproc,
       Contrato_Proc AS Contrato_dproc, OrdemCompra_Proc AS NumOc_dproc
FROM Dados_Proc
UNION
SELECT Empresa_pag, ObraProc_Pag, NumProc_Pag, CodForn_Pag, DataProc_Pag, NumCot_Pag, TipoProc_Pag, CodMed_Pag,
       Contrato_Pag, OrdemCompra_Pag
FROM ContasPagas
WHERE Status_Pag = 1;
-- The works of a list of 'empresa|obra' pairs separated by @Separador ('1|OB01,2|OB02').
CREATE FUNCTION [fn_ListEmpObr] (@Lista VARCHAR(MAX), @Separador VARCHAR(1))
RETURNS TABLE AS RETURN (
    SELECT CAST(LEFT(value, CHARINDEX('|', value) - 1) AS INT) AS Empresa,
           SUBSTRING(value, CHARINDEX('|', value) + 1, LEN(value)) AS Obra
    FROM STRING_SPLIT(@Lista, @Separador)
    WHERE CHARINDEX('|', value) > 0
);
-- The slips of a list of 'banco|seunumero' pairs separated by @Separador ('1|100,2|200,').
CREATE FUNCTION [fn_ListBancoSeuNumero] (@Lista VARCHAR(MAX), @Separador VARCHAR(1))
RETURNS TABLE AS RETURN (
    SELECT CAST(LEFT(value, CHARINDEX('|', value) - 1) AS INT) AS Banco,
           CAST(SUBSTRING(value, CHARINDEX('|', value) + 1, LEN(value)) AS BIGINT) AS SeuNumero
    FROM STRING_SPLIT(@Lista, @Separador)
    WHERE CHARINDEX('|', value) > 0
);
-- The balance of each account of a mask and year: the entries (LancFiscal) of the account and of the accounts
-- under it, credits less debits, of the companies in @Empresas (codes separated by commas) and of the works in
-- @EmpresaObra ('empresa|obra' pairs separated by commas; empty: all). SaldoNN is the balance at the end of
-- month NN (00: before the year), up to month @Mes; CredNN and DebNN are the month's credits and debits.
CREATE FUNCTION [Fn_PlanoDeContasAnual] (@NumMsc SMALLINT, @Empresas VARCHAR(MAX), @Ano SMALLINT, @Mes TINYINT, @EmpresaObra VARCHAR(MAX))
RETURNS TABLE AS RETURN (
    SELECT NumMsc_plc, Ano_plc, Conta_plc, Tipo_plc,
           SUM(CASE WHEN Mes = 0 THEN Valor ELSE 0 END) AS Saldo00,
           SUM(CASE WHEN Mes <= 1 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo01,
           SUM(CASE WHEN Mes <= 2 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo02,
           SUM(CASE WHEN Mes <= 3 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo03,
           SUM(CASE WHEN Mes <= 4 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo04,
           SUM(CASE WHEN Mes <= 5 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo05,
           SUM(CASE WHEN Mes <= 6 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo06,
           SUM(CASE WHEN Mes <= 7 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo07,
           SUM(CASE WHEN Mes <= 8 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo08,
           SUM(CASE WHEN Mes <= 9 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo09,
           SUM(CASE WHEN Mes <= 10 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo10,
           SUM(CASE WHEN Mes <= 11 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo11,
           SUM(CASE WHEN Mes <= 12 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo12,
           SUM(CASE WHEN Mes = 1 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred01,
           SUM(CASE WHEN Mes = 2 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred02,
           SUM(CASE WHEN Mes = 3 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred03,
           SUM(CASE WHEN Mes = 4 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred04,
           SUM(CASE WHEN Mes = 5 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred05,
           SUM(CASE WHEN Mes = 6 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred06,
           SUM(CASE WHEN Mes = 7 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred07,
           SUM(CASE WHEN Mes = 8 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred08,
           SUM(CASE WHEN Mes = 9 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred09,
           SUM(CASE WHEN Mes = 10 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred10,
           SUM(CASE WHEN Mes = 11 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred11,
           SUM(CASE WHEN Mes = 12 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred12,
           SUM(CASE WHEN Mes = 1 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb01,
           SUM(CASE WHEN Mes = 2 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb02,
           SUM(CASE WHEN Mes = 3 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb03,
           SUM(CASE WHEN Mes = 4 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb04,
           SUM(CASE WHEN Mes = 5 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb05,
           SUM(CASE WHEN Mes = 6 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb06,
           SUM(CASE WHEN Mes = 7 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb07,
           SUM(CASE WHEN Mes = 8 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb08,
           SUM(CASE WHEN Mes = 9 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb09,
           SUM(CASE WHEN Mes = 10 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb10,
           SUM(CASE WHEN Mes = 11 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb11,
           SUM(CASE WHEN Mes = 12 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb12
    FROM PlanoContas
    LEFT JOIN (SELECT Conta_lf, CASE WHEN Acao_lf = 'D' THEN -Valor_lf ELSE Valor_lf END AS Valor,
                      CASE WHEN YEAR(Data_lf) < @Ano THEN 0 ELSE MONTH(Data_lf) END AS Mes
               FROM LancFiscal
               WHERE NumMsc_lf = @NumMsc AND Ano_lf = @Ano
                 AND Empresa_lf IN (SELECT value FROM STRING_SPLIT(@Empresas, ','))
                 AND (@EmpresaObra = '' OR EXISTS (SELECT 1 FROM fn_ListEmpObr(@EmpresaObra, ',') WHERE Empresa = Empresa_lf AND Obra = Obra_lf))) AS Lanc
           ON Lanc.Conta_lf = Conta_plc OR Lanc.Conta_lf LIKE Conta_plc + '.%'
    WHERE NumMsc_plc = @NumMsc AND Ano_plc = @Ano
    GROUP BY NumMsc_plc, Ano_plc, Conta_plc, Tipo_plc
);
-- The same balances of each work of the entries (Obra; SPED's cost centres), with the account's ResCnt_plc.
CREATE FUNCTION [Fn_PlanoDeContasAnual_SPED] (@NumMsc SMALLINT, @Empresas VARCHAR(MAX), @Ano SMALLINT, @Mes TINYINT, @EmpresaObra VARCHAR(MAX))
RETURNS TABLE AS RETURN (
    SELECT NumMsc_plc, Ano_plc, Conta_plc, Tipo_plc, ResCnt_plc, Obra,
           SUM(CASE WHEN Mes = 0 THEN Valor ELSE 0 END) AS Saldo00,
           SUM(CASE WHEN Mes <= 1 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo01,
           SUM(CASE WHEN Mes <= 2 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo02,
           SUM(CASE WHEN Mes <= 3 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo03,
           SUM(CASE WHEN Mes <= 4 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo04,
           SUM(CASE WHEN Mes <= 5 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo05,
           SUM(CASE WHEN Mes <= 6 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo06,
           SUM(CASE WHEN Mes <= 7 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo07,
           SUM(CASE WHEN Mes <= 8 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo08,
           SUM(CASE WHEN Mes <= 9 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo09,
           SUM(CASE WHEN Mes <= 10 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo10,
           SUM(CASE WHEN Mes <= 11 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo11,
           SUM(CASE WHEN Mes <= 12 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo12,
           SUM(CASE WHEN Mes = 1 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred01,
           SUM(CASE WHEN Mes = 2 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred02,
           SUM(CASE WHEN Mes = 3 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred03,
           SUM(CASE WHEN Mes = 4 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred04,
           SUM(CASE WHEN Mes = 5 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred05,
           SUM(CASE WHEN Mes = 6 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred06,
           SUM(CASE WHEN Mes = 7 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred07,
           SUM(CASE WHEN Mes = 8 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred08,
           SUM(CASE WHEN Mes = 9 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred09,
           SUM(CASE WHEN Mes = 10 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred10,
           SUM(CASE WHEN Mes = 11 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred11,
           SUM(CASE WHEN Mes = 12 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred12,
           SUM(CASE WHEN Mes = 1 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb01,
           SUM(CASE WHEN Mes = 2 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb02,
           SUM(CASE WHEN Mes = 3 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb03,
           SUM(CASE WHEN Mes = 4 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb04,
           SUM(CASE WHEN Mes = 5 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb05,
           SUM(CASE WHEN Mes = 6 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb06,
           SUM(CASE WHEN Mes = 7 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb07,
           SUM(CASE WHEN Mes = 8 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb08,
           SUM(CASE WHEN Mes = 9 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb09,
           SUM(CASE WHEN Mes = 10 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb10,
           SUM(CASE WHEN Mes = 11 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb11,
           SUM(CASE WHEN Mes = 12 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb12
    FROM PlanoContas
    LEFT JOIN (SELECT Conta_lf, Obra_lf AS Obra, CASE WHEN Acao_lf = 'D' THEN -Valor_lf ELSE Valor_lf END AS Valor,
                      CASE WHEN YEAR(Data_lf) < @Ano THEN 0 ELSE MONTH(Data_lf) END AS Mes
               FROM LancFiscal
               WHERE NumMsc_lf = @NumMsc AND Ano_lf = @Ano
                 AND Empresa_lf IN (SELECT value FROM STRING_SPLIT(@Empresas, ','))
                 AND (@EmpresaObra = '' OR EXISTS (SELECT 1 FROM fn_ListEmpObr(@EmpresaObra, ',') WHERE Empresa = Empresa_lf AND Obra = Obra_lf))) AS Lanc
           ON Lanc.Conta_lf = Conta_plc OR Lanc.Conta_lf LIKE Conta_plc + '.%'
    WHERE NumMsc_plc = @NumMsc AND Ano_plc = @Ano
    GROUP BY NumMsc_plc, Ano_plc, Conta_plc, Tipo_plc, ResCnt_plc, Obra
);
-- The same balances from the corporate entries (LancSocietario), as a whole and of each work (SPED).
CREATE FUNCTION [fn_PlanoDeContasSocietarioAnual] (@NumMsc SMALLINT, @Empresas VARCHAR(MAX), @Ano SMALLINT, @Mes TINYINT, @EmpresaObra VARCHAR(MAX))
RETURNS TABLE AS RETURN (
    SELECT NumMsc_plc, Ano_plc, Conta_plc, Tipo_plc,
           SUM(CASE WHEN Mes = 0 THEN Valor ELSE 0 END) AS Saldo00,
           SUM(CASE WHEN Mes <= 1 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo01,
           SUM(CASE WHEN Mes <= 2 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo02,
           SUM(CASE WHEN Mes <= 3 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo03,
           SUM(CASE WHEN Mes <= 4 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo04,
           SUM(CASE WHEN Mes <= 5 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo05,
           SUM(CASE WHEN Mes <= 6 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo06,
           SUM(CASE WHEN Mes <= 7 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo07,
           SUM(CASE WHEN Mes <= 8 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo08,
           SUM(CASE WHEN Mes <= 9 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo09,
           SUM(CASE WHEN Mes <= 10 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo10,
           SUM(CASE WHEN Mes <= 11 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo11,
           SUM(CASE WHEN Mes <= 12 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo12,
           SUM(CASE WHEN Mes = 1 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred01,
           SUM(CASE WHEN Mes = 2 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred02,
           SUM(CASE WHEN Mes = 3 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred03,
           SUM(CASE WHEN Mes = 4 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred04,
           SUM(CASE WHEN Mes = 5 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred05,
           SUM(CASE WHEN Mes = 6 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred06,
           SUM(CASE WHEN Mes = 7 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred07,
           SUM(CASE WHEN Mes = 8 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred08,
           SUM(CASE WHEN Mes = 9 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred09,
           SUM(CASE WHEN Mes = 10 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred10,
           SUM(CASE WHEN Mes = 11 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred11,
           SUM(CASE WHEN Mes = 12 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred12,
           SUM(CASE WHEN Mes = 1 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb01,
           SUM(CASE WHEN Mes = 2 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb02,
           SUM(CASE WHEN Mes = 3 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb03,
           SUM(CASE WHEN Mes = 4 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb04,
           SUM(CASE WHEN Mes = 5 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb05,
           SUM(CASE WHEN Mes = 6 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb06,
           SUM(CASE WHEN Mes = 7 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb07,
           SUM(CASE WHEN Mes = 8 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb08,
           SUM(CASE WHEN Mes = 9 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb09,
           SUM(CASE WHEN Mes = 10 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb10,
           SUM(CASE WHEN Mes = 11 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb11,
           SUM(CASE WHEN Mes = 12 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb12
    FROM PlanoContas
    LEFT JOIN (SELECT Conta_ls, CASE WHEN Acao_ls = 'D' THEN -ValLanc_ls ELSE ValLanc_ls END AS Valor,
                      CASE WHEN YEAR(Data_ls) < @Ano THEN 0 ELSE MONTH(Data_ls) END AS Mes
               FROM LancSocietario
               WHERE NumMsc_ls = @NumMsc AND Ano_ls = @Ano
                 AND Empresa_ls IN (SELECT value FROM STRING_SPLIT(@Empresas, ','))
                 AND (@EmpresaObra = '' OR EXISTS (SELECT 1 FROM fn_ListEmpObr(@EmpresaObra, ',') WHERE Empresa = Empresa_ls AND Obra = Obra_ls))) AS Lanc
           ON Lanc.Conta_ls = Conta_plc OR Lanc.Conta_ls LIKE Conta_plc + '.%'
    WHERE NumMsc_plc = @NumMsc AND Ano_plc = @Ano
    GROUP BY NumMsc_plc, Ano_plc, Conta_plc, Tipo_plc
);
CREATE FUNCTION [fn_PlanoDeContasSocietarioAnual_SPED] (@NumMsc SMALLINT, @Empresas VARCHAR(MAX), @Ano SMALLINT, @Mes TINYINT, @EmpresaObra VARCHAR(MAX))
RETURNS TABLE AS RETURN (
    SELECT NumMsc_plc, Ano_plc, Conta_plc, Tipo_plc, ResCnt_plc, Obra,
           SUM(CASE WHEN Mes = 0 THEN Valor ELSE 0 END) AS Saldo00,
           SUM(CASE WHEN Mes <= 1 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo01,
           SUM(CASE WHEN Mes <= 2 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo02,
           SUM(CASE WHEN Mes <= 3 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo03,
           SUM(CASE WHEN Mes <= 4 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo04,
           SUM(CASE WHEN Mes <= 5 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo05,
           SUM(CASE WHEN Mes <= 6 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo06,
           SUM(CASE WHEN Mes <= 7 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo07,
           SUM(CASE WHEN Mes <= 8 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo08,
           SUM(CASE WHEN Mes <= 9 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo09,
           SUM(CASE WHEN Mes <= 10 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo10,
           SUM(CASE WHEN Mes <= 11 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo11,
           SUM(CASE WHEN Mes <= 12 AND Mes <= @Mes THEN Valor ELSE 0 END) AS Saldo12,
           SUM(CASE WHEN Mes = 1 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred01,
           SUM(CASE WHEN Mes = 2 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred02,
           SUM(CASE WHEN Mes = 3 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred03,
           SUM(CASE WHEN Mes = 4 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred04,
           SUM(CASE WHEN Mes = 5 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred05,
           SUM(CASE WHEN Mes = 6 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred06,
           SUM(CASE WHEN Mes = 7 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred07,
           SUM(CASE WHEN Mes = 8 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred08,
           SUM(CASE WHEN Mes = 9 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred09,
           SUM(CASE WHEN Mes = 10 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred10,
           SUM(CASE WHEN Mes = 11 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred11,
           SUM(CASE WHEN Mes = 12 AND Mes <= @Mes AND Valor > 0 THEN Valor ELSE 0 END) AS Cred12,
           SUM(CASE WHEN Mes = 1 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb01,
           SUM(CASE WHEN Mes = 2 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb02,
           SUM(CASE WHEN Mes = 3 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb03,
           SUM(CASE WHEN Mes = 4 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb04,
           SUM(CASE WHEN Mes = 5 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb05,
           SUM(CASE WHEN Mes = 6 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb06,
           SUM(CASE WHEN Mes = 7 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb07,
           SUM(CASE WHEN Mes = 8 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb08,
           SUM(CASE WHEN Mes = 9 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb09,
           SUM(CASE WHEN Mes = 10 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb10,
           SUM(CASE WHEN Mes = 11 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb11,
           SUM(CASE WHEN Mes = 12 AND Mes <= @Mes AND Valor < 0 THEN -Valor ELSE 0 END) AS Deb12
    FROM PlanoContas
    LEFT JOIN (SELECT Conta_ls, Obra_ls AS Obra, CASE WHEN Acao_ls = 'D' THEN -ValLanc_ls ELSE ValLanc_ls END AS Valor,
                      CASE WHEN YEAR(Data_ls) < @Ano THEN 0 ELSE MONTH(Data_ls) END AS Mes
               FROM LancSocietario
               WHERE NumMsc_ls = @NumMsc AND Ano_ls = @Ano
                 AND Empresa_ls IN (SELECT value FROM STRING_SPLIT(@Empresas, ','))
                 AND (@EmpresaObra = '' OR EXISTS (SELECT 1 FROM fn_ListEmpObr(@EmpresaObra, ',') WHERE Empresa = Empresa_ls AND Obra = Obra_ls))) AS Lanc
           ON Lanc.Conta_ls = Conta_plc OR Lanc.Conta_ls LIKE Conta_plc + '.%'
    WHERE NumMsc_plc = @NumMsc AND Ano_plc = @Ano
    GROUP BY NumMsc_plc, Ano_plc, Conta_plc, Tipo_plc, ResCnt_plc, Obra
);
-- The departments of each material/service contract (a user of a linked department stays active).
CREATE TABLE [ContratosDepartamentos] (
    [Empresa_contdep] SMALLINT,
    [CodCont_contdep] INT,
    [CodDep_contdep] VARCHAR(5),
    PRIMARY KEY ([Empresa_contdep], [CodCont_contdep], [CodDep_contdep])
);
-- The price history of the purchased inputs: each item of a payment process (open or paid), with the process'
-- company, work, supplier and date, the supplier's UF (main address), and the purchase order and quotation it came from.
CREATE VIEW [vwHistoricoItensDeCompra] AS
SELECT vwDadosProc.Empresa_dproc AS Codigo_Emp, vwDadosProc.Obra_dproc AS Obra_Simc, vwDadosProc.CodForn_dproc AS CodForn_Simc,
       vwDadosProc.DataProc_dproc AS Data_item, Itens_Proc.CodInsProc_Item, Itens_Proc.QtdeProc_Item AS QtdeSimu_Simc,
       Itens_Proc.ValUnitProc_Item AS Preco_Simc, PesEndereco.UF_pend AS UF_Forn, oc.NumAc_Ocp, Cotacao.Data_cot
FROM Itens_Proc
INNER JOIN vwDadosProc ON vwDadosProc.Empresa_dproc = Itens_Proc.Empresa_item AND vwDadosProc.Obra_dproc = Itens_Proc.ObraProc_Item
                      AND vwDadosProc.NumProc_dproc = Itens_Proc.NumProc_Item
LEFT JOIN OrdemCompra AS oc ON oc.Empresa_Ocp = vwDadosProc.Empresa_dproc AND oc.Obra_Ocp = vwDadosProc.Obra_dproc AND oc.NumeroOC_Ocp = vwDadosProc.NumOc_dproc
LEFT JOIN PesEndereco ON PesEndereco.CodPes_pend = vwDadosProc.CodForn_dproc AND PesEndereco.Tipo_pend = 0
LEFT JOIN Cotacao ON Cotacao.Empresa_cot = vwDadosProc.Empresa_dproc AND Cotacao.Num_cot = oc.NumCot_Ocp;
-- The instalments to receive, each with EmBancoPrc: 1 when it is at the bank, an open boleto (a RecebAuto row with
-- Status_Rea 0) standing for it, else 0; the same rows as 004's GerPropostaVenda.ConsultarPropostaParcelaBoleto gives
-- for a proposal's instalments from PropostaRecebAuto.
CREATE VIEW [VwContasReceberBoleto] AS
SELECT ContasReceber.*, CASE WHEN RecebAuto.Empresa_rea IS NULL THEN 0 ELSE 1 END AS EmBancoPrc
FROM ContasReceber
LEFT JOIN (SELECT DISTINCT Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea, NumParcPrc_Rea, NumParcGerPrc_Rea, TipoPrc_Rea
           FROM RecebAuto WHERE Status_Rea = 0) AS RecebAuto
       ON RecebAuto.Empresa_rea = ContasReceber.Empresa_prc AND RecebAuto.ObraPrc_Rea = ContasReceber.Obra_Prc
      AND RecebAuto.NumVendPrc_Rea = ContasReceber.NumVend_prc AND RecebAuto.NumParcPrc_Rea = ContasReceber.NumParc_Prc
      AND RecebAuto.NumParcGerPrc_Rea = ContasReceber.NumParcGer_Prc AND RecebAuto.TipoPrc_Rea = ContasReceber.Tipo_Prc;
-- The instalments of the sales' receivable portfolios still in their operation (not excluded), with the portfolio
-- contract's number and the charge settings its charge group gives the instalment's company and work.
CREATE VIEW [vwVendaCarteira_status_parcela_operacao] AS
SELECT vcr.Empresa_vcr, vcr.Obra_vcr, vcr.NumVend_vcr, vcr.Tipo_vcr, vcr.NumParc_vcr, vcr.NumParcGer_vcr, vc.NumeroContrato_vc,
       crgco.NumPcbAvulso_crgco, crgco.NumPcbPix_crgco, crgco.NumPcbRemessa_crgco
FROM VendaCarteiraReceberRecebida AS vcr
INNER JOIN VendaCarteira AS vc ON vc.Id_vc = vcr.Idvc_vcr
LEFT JOIN CessaoRecebiveisGrupoCobrancaObra AS crgco
       ON crgco.IdCrgc_crgco = vc.IdCrgc_vc AND crgco.Empresa_crgco = vcr.Empresa_vcr AND crgco.Obra_crgco = vcr.Obra_vcr
WHERE vcr.Excluida_vcr = 0;
-- The keys of a list of 'empresa-obra/numero' items separated by @Separador ('1-OB01/20,1-OB01/21').
CREATE FUNCTION [fn_ListEmpObrNum] (@Lista VARCHAR(MAX), @Separador VARCHAR(1))
RETURNS TABLE AS RETURN (
    SELECT CAST(LEFT(value, CHARINDEX('-', value) - 1) AS INT) AS Empresa,
           SUBSTRING(value, CHARINDEX('-', value) + 1, CHARINDEX('/', value) - CHARINDEX('-', value) - 1) AS Obra,
           CAST(SUBSTRING(value, CHARINDEX('/', value) + 1, LEN(value)) AS INT) AS Numero
    FROM STRING_SPLIT(@Lista, @Separador)
    WHERE CHARINDEX('-', value) > 0 AND CHARINDEX('/', value) > CHARINDEX('-', value)
);
-- The approvals of a budget (UsrDel_OrcAp set: the approval was deleted).
CREATE TABLE [OrcamentoAprov] (
    [Empresa_OrcAp] SMALLINT,
    [Obra_OrcAp] VARCHAR(5),
    [CodOrc_OrcAp] INT,
    [UsrDel_OrcAp] VARCHAR(8)
);
-- The blocks (ObraBlocoEtapa) of each unit mirror of a product.
CREATE TABLE [UnidadeEspelhoBloco] (
    [Empresa_ueo] SMALLINT,
    [NumProd_ueo] INT,
    [NumUne_ueo] INT,
    [ObraObe_ueo] VARCHAR(5),
    [NumObe_ueo] INT,
    PRIMARY KEY ([Empresa_ueo], [NumProd_ueo], [NumUne_ueo], [ObraObe_ueo], [NumObe_ueo])
);
-- The sales contracts' management works, the quantity of each product per management work, the quantity of each
-- product in each follow-up, the measured quantity of each product and follow-up in each measurement, the sales a
-- measurement was billed in, and the taxes of a contract and of each measurement.
CREATE TABLE [ObraContratoVenda] (
    [Empresa_obc] SMALLINT,
    [Obra_obc] VARCHAR(5),
    [NumContrato_obc] INT,
    [ObraGerencial_obc] VARCHAR(5),
    PRIMARY KEY ([Empresa_obc], [Obra_obc], [NumContrato_obc], [ObraGerencial_obc])
);
CREATE TABLE [ProdutoContratoObra] (
    [Empresa_pco] SMALLINT,
    [Obra_pco] VARCHAR(5),
    [NumContrato_pco] INT,
    [NumProd_pco] INT,
    [ObraGerencial_pco] VARCHAR(5),
    [Qtde_pco] NUMERIC(18,6),
    PRIMARY KEY ([Empresa_pco], [Obra_pco], [NumContrato_pco], [NumProd_pco], [ObraGerencial_pco])
);
CREATE TABLE [AcompProdContrato] (
    [Empresa_apc] SMALLINT,
    [Obra_apc] VARCHAR(5),
    [NumContrato_apc] INT,
    [NumProd_apc] INT,
    [NumAcomp_apc] INT,
    [UsrMedicao_apc] VARCHAR(8),
    [QtdeAcomp_apc] NUMERIC(18,6),
    [Anexos_apc] TINYINT,
    PRIMARY KEY ([Empresa_apc], [Obra_apc], [NumContrato_apc], [NumProd_apc], [NumAcomp_apc])
);
CREATE TABLE [AcompProdMedicao] (
    [NumCvmf_apm] INT,
    [Empresa_apm] SMALLINT,
    [Obra_apm] VARCHAR(5),
    [NumContrato_apm] INT,
    [NumCvm_apm] INT,
    [NumProd_apm] INT,
    [NumAcomp_apm] INT,
    [QtdeMedida_apm] NUMERIC(18,6),
    [ValUnidVenda_apm] NUMERIC(18,6),
    PRIMARY KEY ([Empresa_apm], [Obra_apm], [NumContrato_apm], [NumCvm_apm], [NumCvmf_apm], [NumProd_apm], [NumAcomp_apm])
);
CREATE TABLE [ContratoVendaMedicaoFaturado] (
    [Num_cvmf] INT,
    [Empresa_cvmf] SMALLINT,
    [Obra_cvmf] VARCHAR(5),
    [NumContrato_cvmf] INT,
    [NumCvm_cvmf] INT,
    [NumVenda_cvmf] INT,
    [ObraVenda_cvmf] VARCHAR(5),
    PRIMARY KEY ([Empresa_cvmf], [Obra_cvmf], [NumContrato_cvmf], [NumCvm_cvmf], [Num_cvmf])
);
CREATE TABLE [ContratoVendaImposto] (
    [Empresa_cvi] SMALLINT,
    [Obra_cvi] VARCHAR(5),
    [NumContrato_cvi] INT,
    [CodDescCon_cvi] VARCHAR(5),
    [CAP_cvi] VARCHAR(30),
    [PorcImposto_cvi] NUMERIC(18,6),
    PRIMARY KEY ([Empresa_cvi], [Obra_cvi], [NumContrato_cvi], [CodDescCon_cvi])
);
CREATE TABLE [ContratoVendaMedicaoImposto] (
    [Empresa_cvmi] SMALLINT,
    [Obra_cvmi] VARCHAR(5),
    [NumContrato_cvmi] INT,
    [NumCvm_cvmi] INT,
    [CodDescCon_cvmi] VARCHAR(5),
    [CAP_cvmi] VARCHAR(30),
    [ValBase_cvmi] NUMERIC(18,6),
    [PorcImposto_cvmi] NUMERIC(18,6),
    [ValImposto_cvmi] NUMERIC(18,6),
    PRIMARY KEY ([Empresa_cvmi], [Obra_cvmi], [NumContrato_cvmi], [NumCvm_cvmi], [CodDescCon_cvmi])
);
-- The items of a list separated by @Separador.
CREATE FUNCTION [fn_SplitForTable] (@Lista VARCHAR(MAX), @Separador VARCHAR(1))
RETURNS TABLE AS RETURN (
    SELECT value AS item FROM STRING_SPLIT(@Lista, @Separador)
);
-- The dates of a list of 'MM/dd/yyyy' dates separated by commas.
CREATE FUNCTION [fn_ListData] (@Lista VARCHAR(MAX))
RETURNS TABLE AS RETURN (
    SELECT CONVERT(DATETIME, LTRIM(value), 101) AS Data FROM STRING_SPLIT(@Lista, ',')
);
-- The accounts of the plan that each entry account of a mask and year rolls up into (itself and those above it).
CREATE TABLE [ContaContabilHierarquia] (
    [Mascara_cch] SMALLINT,
    [Ano_cch] SMALLINT,
    [ContaLancamento_cch] VARCHAR(25),
    [ContaPlanoContas_cch] VARCHAR(25),
    PRIMARY KEY ([Mascara_cch], [Ano_cch], [ContaLancamento_cch], [ContaPlanoContas_cch])
);
-- The companies and works (Tipo) of a SPED PIS/COFINS setting (ConfigSPEDPisCofins.Num_cspc).
CREATE TABLE [SPEDPisCofinsGrupo] (
    [NumCspc_spcg] INT,
    [Num_cpcg] INT,
    [Empresa_spcg] SMALLINT,
    [Obra_spcg] VARCHAR(5),
    [Tipo_spcg] TINYINT
);
-- The tables that only the data layer's entities (Table attribute, properties, Key/ExplicitKey) declare.
CREATE TABLE [ArquivoVinculadoDefinicao] (
    [Num_avd] INT IDENTITY(1,1),
    [ConstGeral_avd] VARCHAR(MAX),
    [Consulta_avd] VARCHAR(MAX),
    [RemoverEspacoPasta_avd] BIT,
    [RemoverEspacoArquivo_avd] BIT,
    [SeparadorArquivo_adv] CHAR(1),
    [ColunasBd_avd] VARCHAR(MAX),
    PRIMARY KEY ([Num_avd])
);
CREATE TABLE [ConfigGeracaoReajusteAutomaticoProc] (
    [Num_cgrap] INT IDENTITY(1,1),
    [Descricao_cgrap] VARCHAR(MAX),
    [Cap_cgrap] VARCHAR(MAX),
    [HistContabil_cgrap] VARCHAR(MAX),
    [DataCad_cgrap] DATETIME,
    [UsrCad_cgrap] VARCHAR(MAX),
    [PeriodoCorrecao_cgrap] INT,
    PRIMARY KEY ([Num_cgrap])
);
CREATE TABLE [ConfigGeracaoReajusteAutomaticoProcObras] (
    [Num_cgrapo] INT IDENTITY(1,1),
    [NumCgrap_cgrapo] INT,
    [Empresa_cgrapo] SMALLINT,
    [Obra_cgrapo] VARCHAR(MAX),
    [DataCad_cgrapo] DATETIME,
    [UsrCad_cgrapo] VARCHAR(MAX),
    PRIMARY KEY ([Num_cgrapo])
);
CREATE TABLE [CurvaObraPercentual] (
    [Id_cop] INT IDENTITY(1,1),
    [Empresa_cop] INT,
    [Obra_cop] VARCHAR(MAX),
    [Mes_cop] DATETIME,
    [Percent_cop] NUMERIC(18,6),
    [DataCad_cop] DATETIME,
    [UsrCad_cop] VARCHAR(MAX),
    PRIMARY KEY ([Id_cop])
);
CREATE TABLE [CurvaObraPercentualHist] (
    [Id_coph] INT IDENTITY(1,1),
    [IdCop_coph] INT,
    [Empresa_coph] INT,
    [Obra_coph] VARCHAR(MAX),
    [Mes_coph] DATETIME,
    [Percent_coph] NUMERIC(18,6),
    [DataCad_coph] DATETIME,
    [UsrCad_coph] VARCHAR(MAX),
    PRIMARY KEY ([Id_coph])
);
CREATE TABLE [DadosEconomizador] (
    [Num_de] BIGINT IDENTITY(1,1),
    [UsuarioAcao_de] VARCHAR(MAX),
    [DataAcao_de] DATETIME,
    [JsonEnvio_de] VARCHAR(MAX),
    PRIMARY KEY ([Num_de])
);
CREATE TABLE [DepartamentoOperacoesBancarias] (
    [Id_dob] INT,
    [CodISPB_dob] VARCHAR(MAX),
    [NomeReduzido_dob] VARCHAR(MAX),
    [NumeroCodigo_dob] VARCHAR(MAX),
    [ParticipaCompe_dob] VARCHAR(MAX),
    [AcessoPrincipal_dob] VARCHAR(MAX),
    [NomeExtenso_dob] VARCHAR(MAX),
    [DataIniOperacao_dob] DATETIME
);
CREATE TABLE [EmpresaCertificado] (
    [Num_ec] BIGINT IDENTITY(1,1),
    [Empresa_ec] INT,
    [CertificadoBase64_ec] VARCHAR(MAX)
);
CREATE TABLE [EnviosIntegracoes] (
    [Num_ei] BIGINT,
    [UsuarioAcao_ei] VARCHAR(MAX),
    [DataAcao_ei] DATETIME,
    [DadosEnvio_ei] VARCHAR(MAX),
    [OrigemEnvio_ei] VARCHAR(MAX),
    [DestinoEnvio_ei] VARCHAR(MAX)
);
CREATE TABLE [IntegracaoEmpresaBanco] (
    [Num_ieb] INT IDENTITY(1,1),
    [Empresa_ieb] INT,
    [Banco_ieb] INT,
    [UsrCad_ieb] VARCHAR(MAX),
    [DataCad_ieb] DATETIME,
    [DataAtualizacao_ieb] DATETIME,
    PRIMARY KEY ([Num_ieb])
);
CREATE TABLE [IntegracaoEmpresaBancoConfig] (
    [Num_iebc] BIGINT IDENTITY(1,1),
    [NumIeb_iebc] BIGINT,
    [Configuracao_iebc] VARCHAR(MAX),
    [Valor_iebc] VARCHAR(MAX),
    PRIMARY KEY ([Num_iebc])
);
CREATE TABLE [IntegracaoOpcoesAvancadas] (
    [Num_ioa] BIGINT IDENTITY(1,1),
    [NomeConfig_ioa] VARCHAR(MAX),
    [ValorConfig_ioa] VARCHAR(MAX),
    [Servico_ioa] VARCHAR(MAX),
    [Processo_ioa] TINYINT,
    PRIMARY KEY ([Num_ioa])
);
CREATE TABLE [LogEntradaRabbitMQ] (
    [Num_logentmq] INT IDENTITY(1,1),
    [NumRabbitMQ_logentmq] INT,
    [Data_logentmq] DATETIME,
    [Fila_logentmq] VARCHAR(MAX),
    [Status_logentmq] TINYINT,
    [Mensagem_logentmq] VARCHAR(MAX),
    PRIMARY KEY ([Num_logentmq])
);
CREATE TABLE [LogSaidaRabbitMQ] (
    [Num_logsaimq] INT IDENTITY(1,1),
    [NumRabbitMQ_logsaimq] INT,
    [NumSvcProcess_logsaimq] INT,
    [Data_logsaimq] DATETIME,
    [Fila_logsaimq] VARCHAR(MAX),
    [Status_logsaimq] TINYINT,
    [Mensagem_logsaimq] VARCHAR(MAX),
    PRIMARY KEY ([Num_logsaimq])
);
CREATE TABLE [MapaConfigEmpreendimentoParcelas] (
    [NumConfigEmpreendimento_mcep] BIGINT,
    [TipoPar_mcep] VARCHAR(MAX),
    PRIMARY KEY ([NumConfigEmpreendimento_mcep], [TipoPar_mcep])
);
CREATE TABLE [ParcelaRiscoSacado] (
    [Id_prs] INT IDENTITY(1,1),
    [Empresa_prs] SMALLINT,
    [Obra_prs] VARCHAR(MAX),
    [NumProc_prs] INT,
    [NumParc_prs] SMALLINT,
    [IdCrs_prs] INT,
    [CodPesOperacao_prs] INT,
    [UsrCad_prs] VARCHAR(MAX),
    [DataCad_prs] VARCHAR(MAX),
    [StatusEnvio_prs] TINYINT,
    [DtProrrogacao_prs] DATETIME,
    [DtAlongada_prs] DATETIME,
    [TipoChqProc_prs] VARCHAR(MAX),
    [TipopagParcProc_prs] VARCHAR(MAX),
    [StatusBoletoProc_prs] TINYINT,
    [TipoChqProcNovo_prs] VARCHAR(MAX),
    [TrackingId_prs] VARCHAR(MAX),
    PRIMARY KEY ([Id_prs])
);
CREATE TABLE [RabbitMQUAU] (
    [Num_rmq] INT IDENTITY(1,1),
    [Host_rmq] VARCHAR(MAX),
    [Porta_rmq] INT,
    [User_rmq] VARCHAR(MAX),
    [Senha_rmq] VARCHAR(MAX),
    [DataCriacao_rmq] DATETIME,
    [UsuarioCriacao_rmq] VARCHAR(MAX),
    [DataAlteracao_rmq] DATETIME,
    [UsuarioAlteracao_rmq] VARCHAR(MAX),
    PRIMARY KEY ([Num_rmq])
);
CREATE TABLE [RedutorSocial] (
    [Num_rs] INT IDENTITY(1,1),
    [DataInicio_rs] DATETIME,
    [ValorImovelNovo_rs] NUMERIC(18,6),
    [ValorLoteResidencial_rs] NUMERIC(18,6),
    [ValorAluguel_rs] NUMERIC(18,6),
    [UsrCad_rs] VARCHAR(MAX),
    [DataCad_rs] DATETIME,
    PRIMARY KEY ([Num_rs])
);
CREATE TABLE [RegistroRecebiveisLog] (
    [Num_rrl] BIGINT IDENTITY(1,1),
    [RefExtEmpreendimento_rrl] VARCHAR(MAX),
    [Categoria_rrl] TINYINT,
    [Tipo_rrl] TINYINT,
    [Status_rrl] TINYINT,
    [DataGeracao_rrl] DATETIME,
    [UsrGeracao_rrl] VARCHAR(MAX),
    [DataTransmissao_rrl] DATETIME,
    [UsrTransmissao_rrl] VARCHAR(MAX),
    [MotivoFalha_rrl] VARCHAR(MAX),
    [PayloadBody_rrl] VARCHAR(MAX),
    [PayloadResponse_rrl] VARCHAR(MAX),
    [IdentificadorEvento_rrl] INT,
    PRIMARY KEY ([Num_rrl])
);
CREATE TABLE [TabCBS] (
    [Num_tcbs] INT IDENTITY(1,1),
    [DataInicio_tcbs] DATETIME,
    [Aliquota_tcbs] NUMERIC(18,6),
    [DataCad_tcbs] DATETIME,
    [UsrCad_tcbs] VARCHAR(MAX),
    PRIMARY KEY ([Num_tcbs])
);
CREATE TABLE [TabIBSEstadual] (
    [Num_tibse] INT IDENTITY(1,1),
    [DataInicio_tibse] DATETIME,
    [Aliquota_tibse] NUMERIC(18,6),
    [CodNacaoUF_tibse] VARCHAR(MAX),
    [DescUF_tibse] VARCHAR(MAX),
    [DataCad_tibse] DATETIME,
    [UsrCad_tibse] VARCHAR(MAX),
    PRIMARY KEY ([Num_tibse])
);
CREATE TABLE [TabIBSMunicipal] (
    [Num_tibsm] INT IDENTITY(1,1),
    [DataInicio_tibsm] DATETIME,
    [Aliquota_tibsm] NUMERIC(18,6),
    [NumCid_tibsm] INT,
    [DataCad_tibsm] DATETIME,
    [UsrCad_tibsm] VARCHAR(MAX),
    PRIMARY KEY ([Num_tibsm])
);
CREATE TABLE [VendaCarteiraImportExcel] (
    [Empresa_vcie] INT,
    [Obra_vcie] VARCHAR(MAX),
    [NumVend_vcie] INT,
    [NumParc_vcie] INT,
    [NumParcGer_vcie] INT,
    [Tipo_vcie] VARCHAR(MAX)
);
CREATE TABLE [CategPessoas] (
    [Codigo_cger] VARCHAR(MAX),
    [Desc_cger] VARCHAR(MAX)
);
-- The general fields of each company (the filters the general routines offer).
CREATE TABLE [CampoGeral] (
    [Empresa_cpg] SMALLINT,
    [Campo_cpg] VARCHAR(15),
    [Desc_cpg] VARCHAR(50),
    PRIMARY KEY ([Empresa_cpg], [Campo_cpg])
);
-- The process each signature envelope is linked to: a sale (with its history entry for a rights assignment,
-- cancellation or renegotiation), a person, a payment process.
CREATE TABLE [EnvelopeProcessoVincVenda] (
    [NumEnv_epvv] INT,
    [Empresa_epvv] SMALLINT,
    [Obra_epvv] VARCHAR(5),
    [Venda_epvv] INT,
    [NumVendHist_epvv] INT
);
CREATE TABLE [EnvelopeProcessoVincPessoa] (
    [NumEnv_envp] INT,
    [CodPes_envp] INT
);
CREATE TABLE [EnvelopeProcessoVincPgto] (
    [NumEnv_epvp] INT,
    [Empresa_epvp] SMALLINT,
    [Obra_epvp] VARCHAR(5),
    [Processo_epvp] INT
);
-- The bank accounts of a list of 'empresa|banco|conta' items separated by @Separador ('1|341|1234-5,2|1|99').
CREATE FUNCTION [fn_ListEmpBancoConta] (@Lista VARCHAR(MAX), @Separador VARCHAR(1))
RETURNS TABLE AS RETURN (
    SELECT CAST(LEFT(value, p1 - 1) AS INT) AS Empresa,
           CAST(SUBSTRING(value, p1 + 1, p2 - p1 - 1) AS INT) AS Banco,
           SUBSTRING(value, p2 + 1, LEN(value)) AS Conta
    FROM (SELECT value, p1, CHARINDEX('|', value, p1 + 1) AS p2
          FROM (SELECT value, CHARINDEX('|', value) AS p1 FROM STRING_SPLIT(@Lista, @Separador)) AS Itens) AS Itens
    WHERE p1 > 0 AND p2 > p1
);
-- The keys of a list of approvals, 'empresa|chave1|chave2' items separated by @Separador (a simulation:
-- company, quotation and simulation; a target price: company, quotation and target price).
CREATE FUNCTION [fn_ListChaveAprovacao] (@Lista VARCHAR(MAX), @Separador VARCHAR(1))
RETURNS TABLE AS RETURN (
    SELECT CAST(LEFT(value, p1 - 1) AS INT) AS Empresa,
           CAST(SUBSTRING(value, p1 + 1, p2 - p1 - 1) AS INT) AS CodChave1,
           CAST(SUBSTRING(value, p2 + 1, LEN(value)) AS INT) AS CodChave2
    FROM (SELECT value, p1, CHARINDEX('|', value, p1 + 1) AS p2
          FROM (SELECT value, CHARINDEX('|', value) AS p1 FROM STRING_SPLIT(@Lista, @Separador)) AS Itens) AS Itens
    WHERE p1 > 0 AND p2 > p1
);
-- The order items of a list of approvals, 'empresa|obra|tipo|pedido|item' items separated by @Separador
-- (item: the input or service code).
CREATE FUNCTION [fn_ListChaveAprovacaoPedido] (@Lista VARCHAR(MAX), @Separador VARCHAR(1))
RETURNS TABLE AS RETURN (
    SELECT CAST(LEFT(value, p1 - 1) AS INT) AS Empresa,
           SUBSTRING(value, p1 + 1, p2 - p1 - 1) AS Obra,
           CAST(SUBSTRING(value, p3 + 1, p4 - p3 - 1) AS INT) AS Pedido,
           SUBSTRING(value, p4 + 1, LEN(value)) AS ItemPedido
    FROM (SELECT value, p1, p2, p3, CHARINDEX('|', value, p3 + 1) AS p4
          FROM (SELECT value, p1, p2, CHARINDEX('|', value, p2 + 1) AS p3
                FROM (SELECT value, p1, CHARINDEX('|', value, p1 + 1) AS p2
                      FROM (SELECT value, CHARINDEX('|', value) AS p1 FROM STRING_SPLIT(@Lista, @Separador)) AS Itens) AS Itens) AS Itens) AS Itens
    WHERE p1 > 0 AND p2 > p1 AND p3 > p2 AND p4 > p3
);
-- The items of a list separated by @Separador (column value); the callers' third and fourth arguments
-- (0 or NULL, '' or NULL or 0) leave the items as they are.
CREATE FUNCTION [fnSplit] (@Lista VARCHAR(MAX), @Separador VARCHAR(1), @Arg3 INT, @Arg4 VARCHAR(MAX))
RETURNS TABLE AS RETURN (
    SELECT value FROM STRING_SPLIT(@Lista, @Separador)
);
-- The result of each account of a mask and year in a period (income statement): the entries (LancFiscal) of
-- the account and of the accounts under it, credits less debits, dated from @DataIni to @DataMes (the last day
-- of the period; @DataFim is the first day of its last month), of the companies in @Empresas (codes separated
-- by commas) and of the work @ObraSCP (empty: all).
CREATE FUNCTION [fn_MontarDRE] (@NumMsc SMALLINT, @Empresas VARCHAR(MAX), @Ano SMALLINT, @DataIni DATETIME, @DataFim DATETIME, @DataMes DATETIME, @ObraSCP VARCHAR(5))
RETURNS TABLE AS RETURN (
    SELECT NumMsc_plc, Ano_plc, Conta_plc, COALESCE(SUM(Valor), 0) AS SaldoAtual
    FROM PlanoContas
    LEFT JOIN (SELECT Conta_lf, CASE WHEN Acao_lf = 'D' THEN -Valor_lf ELSE Valor_lf END AS Valor
               FROM LancFiscal
               WHERE NumMsc_lf = @NumMsc AND Ano_lf = @Ano AND Data_lf >= @DataIni AND Data_lf <= @DataMes
                 AND Empresa_lf IN (SELECT value FROM STRING_SPLIT(@Empresas, ','))
                 AND (@ObraSCP = '' OR Obra_lf = @ObraSCP)) AS Lanc
           ON Lanc.Conta_lf = Conta_plc OR Lanc.Conta_lf LIKE Conta_plc + '.%'
    WHERE NumMsc_plc = @NumMsc AND Ano_plc = @Ano
    GROUP BY NumMsc_plc, Ano_plc, Conta_plc
);
-- The same of the corporate entries (LancSocietario).
CREATE FUNCTION [fn_MontarDRESocietario] (@NumMsc SMALLINT, @Empresas VARCHAR(MAX), @Ano SMALLINT, @DataIni DATETIME, @DataFim DATETIME, @DataMes DATETIME)
RETURNS TABLE AS RETURN (
    SELECT NumMsc_plc, Ano_plc, Conta_plc, COALESCE(SUM(Valor), 0) AS SaldoAtual
    FROM PlanoContas
    LEFT JOIN (SELECT Conta_ls, CASE WHEN Acao_ls = 'D' THEN -ValLanc_ls ELSE ValLanc_ls END AS Valor
               FROM LancSocietario
               WHERE NumMsc_ls = @NumMsc AND Ano_ls = @Ano AND Data_ls >= @DataIni AND Data_ls <= @DataMes
                 AND Empresa_ls IN (SELECT value FROM STRING_SPLIT(@Empresas, ','))) AS Lanc
           ON Lanc.Conta_ls = Conta_plc OR Lanc.Conta_ls LIKE Conta_plc + '.%'
    WHERE NumMsc_plc = @NumMsc AND Ano_plc = @Ano
    GROUP BY NumMsc_plc, Ano_plc, Conta_plc
);
-- The days of each holiday period that fall in each payroll month.
CREATE TABLE [FeriasDias] (
    [NumCapRH_FerDias] INT,
    [DataAnoAq_FerDias] DATETIME,
    [NumFer_FerDias] SMALLINT,
    [DataFolha_FerDias] DATETIME,
    [Quantidade_FerDias] NUMERIC(18,6),
    PRIMARY KEY ([NumCapRH_FerDias], [DataAnoAq_FerDias], [NumFer_FerDias], [DataFolha_FerDias])
);
-- Each site's SEFIP month (file number, collection code, GPS identifier and the month's values).
CREATE TABLE [Sefip] (
    [Empresa_Sfp] SMALLINT,
    [Obra_Sfp] VARCHAR(5),
    [Mes_Sfp] DATETIME,
    [UsrAlt_Sfp] VARCHAR(8),
    [DataAlt_Sfp] DATETIME,
    [DesoneracaoFuncPIS_Sfp] TINYINT,
    [NumArquivo_Sfp] INT,
    [CodRec_Sfp] INT,
    [IdentificadorGPS_Sfp] VARCHAR(20),
    [DataInicioCom_Sfp] DATETIME,
    [DataFimComp_Sfp] DATETIME,
    [ValCompensacao_Sfp] NUMERIC(18,2),
    [ValSemFolha_Sfp] NUMERIC(18,2),
    [ValTerceiros_Sfp] NUMERIC(18,2),
    [ValProdRural_Sfp] NUMERIC(18,2),
    [ValProdRuralTerc_Sfp] NUMERIC(18,2),
    [ValRetTom_Sfp] NUMERIC(18,2),
    [ValCoopTrab_Sfp] NUMERIC(18,2),
    [ValRetTomSefip_Sfp] NUMERIC(18,2),
    [ValExcedente_Sfp] NUMERIC(18,2),
    [ValDesoneracao_Sfp] NUMERIC(18,2),
    PRIMARY KEY ([Empresa_Sfp], [Obra_Sfp], [Mes_Sfp])
);
-- The structure items of a site's planned totals as managed (Ge) and as executed (Exe): the columns that the
-- check of an item's use before deleting it reads, typed as those of EstruturaPlanTotal.
CREATE TABLE [EstruturaPlanTotalGe] (
    [Empresa_eptg] SMALLINT,
    [Obra_eptg] VARCHAR(5),
    [CodItem_eptg] VARCHAR(30)
);
CREATE TABLE [EstruturaPlanTotalExe] (
    [Empresa_epte] SMALLINT,
    [Obra_epte] VARCHAR(5),
    [CodItem_epte] VARCHAR(30)
);
-- The rent retentions of a sale's instalments, that an owner's retention entries (CustasProprietarioRetencao)
-- point at: the columns the rent transfers' assessment joins on, typed as the entries' own.
CREATE TABLE [CustasRetencaoParcela] (
    [Empresa_crp] SMALLINT,
    [Obra_crp] VARCHAR(5),
    [NumVend_crp] INT,
    [NumParc_crp] INT
);
