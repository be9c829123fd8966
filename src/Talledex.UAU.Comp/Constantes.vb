''' <summary>
''' Holds shared constants and enumerations for the component, and the ComClass attribute exposes
''' them to COM clients. Most enumerations name positions in column arrays. Each of their members is
''' an index counting up from 0 in declaration order, and the closing QTD_COLUNAS member repeats the
''' last index rather than counting the members. The other enumerations carry codes with fixed
''' values, and the constant holds one shared table name.
''' </summary>
<ComClass()> _
Public Class Constantes


''' <summary>
''' Because this is a Const, any referring assembly takes in its value when it is compiled, so
''' changing the name means rebuilding those assemblies too.
''' </summary>
Public Const tempAtualizacaoPlanejamento As String = "#tabtempimportplan"

    ''' <summary>
    ''' COM creation through ComClass needs a public constructor without parameters, so removing
    ''' this one or adding parameters to it would stop COM clients from creating the class.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub Inicialize()
    End Sub

    ''' <summary>
    ''' The members carry fixed values 55 to 58 instead of counting from 0, so reordering them
    ''' leaves their positions unchanged.
    ''' </summary>
    Enum EnumVetAgrupar

		AGENCIA = 55
		CONVENIO = 56
		TIPO_INSCRICAO = 57
		CPF_CNPJ = 58

	End Enum


	''' <summary>
	''' Members without a value count up from 0 (Empresa = 0, PadraoBanco = 1, up to
	''' VariacaoCarteira = 93), so inserting a member anywhere but the end shifts every later index.
	''' </summary>
	Enum EnumVetEmpBcoConta

		Empresa

		PadraoBanco

		PadraoContaBanco

		AgenciaBanco

		PadraoConvenioBanco

		PadraoCarteira

		CarteiraSemRegistro

		CarteiraImprimeBoleto

		ArquivoEmProducao

		ImpressaoEmProducao

		PadraoNumeroMensagemBoleto

		MensagemBoleto

		MensagemComPersonalizada

		PadraoCedenteRemessa

		PadraoGeraArquivoAuxiliar

		PadraoGerarApenasArquivo

		ValorTaxaBoleto

		EnviarParcelasEmBanco

		ObraOrigem

		ChaveOrdenacao

		NomeArquivo

		GerouArquivo

		PodeGerar

		EmpresaDescricao

		EmpresaTipoInscricao

		EmpresaCpfCnpj

		ContaCobranca

		PontoVenda
		NumeroDocumento
		Modalidade
		FaixaNossoNumero
		NossoNumeroBloqueto
		PadraoTipoCNABCobranca
		ChaveBoletos
		CampoPersSantander
		CampoPersSafra

		PadraoCodigo

		PadraoDescricao

		PadraoCobrancaCompartilhada

		EmpresaInscricaoEstadual

		EmpresaEndereco

		EmpresaNumeroEndereco

		EmpresaCEP

		EmpresaBairro

		EmpresaCidade

		EmpresaUF

		EmpresaTelefone

		CodigoTransmissaoSantander

		CodigoFormularioHSBC

		PadraoNumeroMensagemImpressao

		MensagemImpressao

		MensagemImpressaoPersonalizada

		PadraoEmpresaEnviarArquivo
		PadraoTipoDocumento

		PadraoEmissaoBoleto

		PadraoDistribuicao

		LocalPastaVinculado

		LocalTipoArquivo

		LocalCodigoVinculado

		NomeArquivoAuxiliar

		NomeArquivoAuxiliarMensagem

		ExtensaoArquivos

		PadraoRemessaOnLine

		DataGeracaoBoleto

		ValorTaxaBoletoOriginal

		UrlWebServiceProducao

		UrlWebServiceHomologacao

		UrlWebServiceAutorizador

		ClienteID

		ClienteSecret

		ChaveBanco

		TipoDeEnvio

		Ambiente

		InstrucaoDeCobranca

		Mensagem

		PrazoProtesto

		InfoDeMultaJuro

		Instrucao1

		Instrucao2

		Prazo

		CobrarMora

        NSU
        DataNSU

		CodigoEstacao

        UsaIntermediarioDigital

        CodigoIntermediarioDigital

        BoletoHibrido

		PixChave

		PrefixoNomenclatura

        CarteiraRegistradaBanco
        NumeroContratoGarantia

		LayoutImpressao
		NumeroOperacao

		VariacaoCarteira

		''' <summary>
		''' This equals the index of VariacaoCarteira (93), so it gives the highest position rather
		''' than the count of 94 members; adding a member before it means raising this value.
		''' </summary>
		QTD_COLUNAS = 93

	End Enum


	''' <summary>
	''' AgenciaBeneficiario1_rat = 0 through NovoCodigoOcorrencia_rat = 20. Three beneficiaries with
	''' four fields each come first, followed by the remaining fields.
	''' </summary>
	Enum EnumVetRateioBradesco

		AgenciaBeneficiario1_rat

		ContaBeneficiario1_rat

		ValorRateio1_rat

		DataCredito1_rat

		AgenciaBeneficiario2_rat

		ContaBeneficiario2_rat

		ValorRateio2_rat

		DataCredito2_rat

		AgenciaBeneficiario3_rat

		ContaBeneficiario3_rat

		ValorRateio3_rat

		DataCredito3_rat

		SeuNumBol_rat

		EmpresaContaDeb_rat

		ContaCorrenteDeb_rat

		CodigoOcorrencia_rat

		MotivoOcorrencia1_rat

		MotivoOcorrencia2_rat

		MotivoOcorrencia3_rat

		Status_rat
		NovoCodigoOcorrencia_rat
		''' <summary>
		''' This matches the last index, NovoCodigoOcorrencia_rat (20).
		''' </summary>
		QTD_COLUNAS = 20

	End Enum


	''' <summary>
	''' Seven beneficiaries with three fields each take positions 0 to 20, and then SeuNumBol_rat =
	''' 21 up to NovoCodigoOcorrencia_rat = 29.
	''' </summary>
	Enum EnumVetRateioItau

		AgenciaBeneficiario1_rat

		ContaBeneficiario1_rat

		ValorRateio1_rat

		AgenciaBeneficiario2_rat

		ContaBeneficiario2_rat

		ValorRateio2_rat

		AgenciaBeneficiario3_rat

		ContaBeneficiario3_rat

		ValorRateio3_rat

		AgenciaBeneficiario4_rat

		ContaBeneficiario4_rat

		ValorRateio4_rat

		AgenciaBeneficiario5_rat

		ContaBeneficiario5_rat

		ValorRateio5_rat

		AgenciaBeneficiario6_rat

		ContaBeneficiario6_rat

		ValorRateio6_rat

		AgenciaBeneficiario7_rat

		ContaBeneficiario7_rat

		ValorRateio7_rat

		SeuNumBol_rat

		EmpresaContaDeb_rat

		ContaCorrenteDeb_rat

		CodigoOcorrencia_rat

		Status_rat

		DataLiquidacaoTodos_rec

		TipoRateio_rat

		CodigoOcorrenciaRateio_rat
		NovoCodigoOcorrencia_rat
		QTD_COLUNAS = 29

	End Enum

	''' <summary>
	''' Cliente_rec = 0 through NumPadraoBol_rec = 52. Adding a member just before QTD_COLUNAS keeps
	''' the earlier indexes, while inserting one elsewhere shifts them.
	''' </summary>
	Enum EnumVetRetorno

		Cliente_rec

		NomeCliente_rec

		DataCredLiquidacao_rec

		ValorLiquidacao_rec

		Obra_Rec

		Empresa_rec

		NumVend_rec

		NumParc_rec

		CodigoOcorrencia_rec

		CodigoErros_rec

		Tipo_Rec

		AgenciaBanco_rec

		ContaCorrente_rec

		NumParcGer_rec
		SeuNumBol_rec
		Status_rec
		Agrupado_rec
		ValorBoleto_rec
		DataCalculoParc_rec
		PossuiResiduo_rec
		ValorResiduo_rec
		ValorDevido_rec
		RecebeuValorDiferente_rec
		PossuiAtencipacao_rec
		ContaCorrenteOriginal_rec
		ObraFiscal_rec
		ValorDescontoBol_rec
		NossoNumBol_rec
		DataConciliacaoBol_rec
		DataGeracaoBol_rec
		ClienteEmiteBol_rec
		NomeClienteEmiteBol_rec
		ChaveDeposito_rec
		BoletoParcial_rec
		ValorDiferenteDevido_rec
		ValorTotalDevido_rec
		ValorTotalLiquidado_rec
		DataDaVenda_rec
		ClienteDDA_rec
		ValDescontoCondicional_rec
		DataLimiteDescCondicional_rec
		TipoCobranca_rec
		CodigoErrosFormatados_rec
		OrigemBoleto_rec
		NomeArquivo_rec
		ConciliarAutomatico_rec
		NumeroDeposito_rec
		NovoCodigoOcorrencia_rec
		Banco_rec
		IDArquivo_rec
		PixCopiaCola_rec
		ValorTarifaIntermediario_rec
		NumPadraoBol_rec
        ''' <summary>
        ''' This equals the index of NumPadraoBol_rec (52).
        ''' </summary>
        QTD_COLUNAS = 52

    End Enum

    Enum EnumVetores
        QTD_COLUNAS_VETDADOSCLIENTE = 21
        QTD_COLUNAS_VETAGRUPAR = 62
    End Enum

    Public Enum AgrupamentoDeposito
        PorSeuNumero
        PorContaCorrrente
    End Enum

    ''' <summary>
    ''' Approval type (AprovEmpresa.Tipo_ApEmp) of the company's contract structure, 0 as in
    ''' EnTipoAprovacaoDepto.ContratoServMat.
    ''' </summary>
    Public Enum Organizacao
        Empresa = 0
    End Enum

    ''' <summary>
    ''' AprovEmpresa.NumEstruturaAprovacao_ApEmp: 0 (or NULL) when no value-band structure is set,
    ''' so approval goes by department.
    ''' </summary>
    Public Enum EstruturaAprovacao
        NaoDefinida = 0
    End Enum

End Class
