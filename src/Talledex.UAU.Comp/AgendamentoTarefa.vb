' Gives names to the integer codes the component uses, grouped as enums nested in Enumeradores so
' callers qualify them through that class. Many enums leave values implicit, so a member's number
' is its position counting from zero, or from the last explicit value before it. Reordering or
' inserting members therefore changes stored or exchanged numbers. The FVS namespace adds
' ValidadeFVS, a COM-visible result that carries a validity flag, a message, an optional return
' value and a selected option, set either through its properties or in one constructor call.
Imports System.Runtime.InteropServices

Public Class Enumeradores

#Region "Enumarables"

    Enum TipoEventoInfoUAU
        logEventos = 1
        EnvioSMS = 2
        EnvioEmail = 3
    End Enum

    ''' <summary>
    ''' Members hold character lengths rather than ordinals, so code can compare a string's Length
    ''' with them after converting to Integer. The formatted length is 2 greater than the
    ''' unformatted one.
    ''' </summary>
    Enum Datas
        TAMANHO_DATA_NAO_FORMATADA = 8
        TAMANHO_DATA_FORMATADA = 10
    End Enum

    Enum TipoContrato
        Venda = 0
        Proposta = 1
    End Enum

    Enum NaturezaJuridica
        Fisica = 0
        Juridica = 1
        NaoSeAplica = 2
    End Enum
#End Region

#Region "Enumerador TipoParcelamentoModeloVenda"
    Enum TipoParcelamentoModeloVenda
        Contrato = 0
        Custas = 1
        Seguro = 2
        Honorario = 3
    End Enum
#End Region

#Region "Enumerador TipoEnderecoPessoa"
    Enum TipoEnderecoPessoa
        Principal = 0
        Cobranca = 1
        Comercial = 2
    End Enum
#End Region

#Region "Enumerador TipoControleFinanceiro"
    ''' <summary>
    ''' Values are implicit, from ControleFinanceiro = 0 to TaxaRecebimentoAntecipacaoCartaoVenda =
    ''' 15. Inserting a member anywhere but the end renumbers every member after it.
    ''' </summary>
    Enum TipoControleFinanceiro
        ControleFinanceiro
        DevolucaoCaixaDeObras
        ReceitaNaoReconhecida
        ReconhecimentoDeReceita
        DevolucaoDeReceitaNaoReconhecida
        ReceitaDePropostaDeVenda
        PropostaGerouVenda
        DevolucaoDeRecebimentoDeProposta
        TaxaRecebimentoCartaoDeProposta
        TaxaRecebimentoCartaoDeVenda
        TarifaAluguelMaquininha
        JurosDeObra
        DevolucaoDeMaterial
        TarifaRecebimentoIntermediarioDigital
        TaxaRecebimentoAntecipacaoCartaoProposta
        TaxaRecebimentoAntecipacaoCartaoVenda
    End Enum
#End Region

#Region "Enumerador EntradaSaidaControleFinanceiro"

    Enum EntradaSaidaControleFinanceiro
        Entrada
        Saida
    End Enum

#End Region

#Region "Enumerador TipoHistoricoVenda"
    ''' <summary>
    ''' Implicit values run from CancelarVenda = 0 to DevolucaoRecebimentoParcialEstorno = 15. New
    ''' kinds belong at the end so existing numbers keep their meaning.
    ''' </summary>
    Public Enum tipoHistoricoVenda
        CancelarVenda
        RenegociarContrato
        CessaoDireito
        SimulacaoDistrato
        AlterarParametroVenda
        AlterarJurosParcelaPrice
        AcertoFinal
        RenegociacaoPendente
        CessaoDireitoPendente
        RenegociacaoPendenteEmissaoBoleto
        RenegociacaoParcelasPendente
        RenegociacaoParcelasPendenteEmissaoBoleto
        RenegociacaoParcelas
        RecebimentoParcial
        DevolucaoRecebimentoParcial
        DevolucaoRecebimentoParcialEstorno
    End Enum
#End Region

#Region "Enumerador TipoMensagem"
    Enum TipoMensagem
        Ok
        Erro
    End Enum
#End Region

#Region "Enumerador OrigemSolicitacaoPlanejamento"
    Enum enOrigemSolicitacaoPlanejamento
        ''' <summary>
        ''' Only this member is explicit. The rest count on from 1, and the tagged comments between
        ''' them do not interrupt the count: planejamentoMntServico is 5, FolhaPagamento is 10 and
        ''' ContratoMaterialServico is 13.
        ''' </summary>
        fechamentoCompra = 1
        assistentePagamento
        importacaoPlanejamento
        vinculoFolha

        '[22883]
        planejamentoMntServico
        planejamentoMntInsumo

        planejamentoGantt
        planejamentoReplanejamento
        planejamentoExportacao

        'PP100-14573
        FolhaPagamento


        'UAUM-1391
        almoxarifadoCentral

        'ped1796
        assistentePedido

        'iniecx-5660
        ContratoMaterialServico
    End Enum
#End Region

#Region "Enumerador TipoDoCampo"
    ''' <summary>
    ''' Implicit values run from Texto = 0 to Tamanho = 4.
    ''' </summary>
    Enum TipoDoCampo
        Texto
        Numerico
        [Data]
        VerdadeiroOuFalso
        ' Only the length (tamCampo) and the allowed content are checked.
        Tamanho
    End Enum
#End Region

#Region "Enumerador Parcela"
    Enum Parcela
        Normal
        EmRecebimento
    End Enum
#End Region

#Region "Enumerador TipoLeadTime"
    Public Enum TipoLeadTime
        [PedidoDeCompraDeMaterial]
        [PedidoDeCompraDeServico]
        [PedidoDeCompraDeMaterialAprovacao]
        [PedidoDeCompraDeServicoAprovacao]
        [Obra]
    End Enum
#End Region

#Region "Enumerador TipoParametroConsulta"
    Enum TipoParametroConsulta
        Opcional
        Texto
        [Data]
        Numerico
        Escolha
    End Enum
#End Region

#Region "Enumerador TipoCadastro"

    ''' <summary>
    ''' Numbering starts at 1, so the default value 0 of an unassigned variable of this type matches
    ''' no member.
    ''' </summary>
    Enum TipoCadastro
        Interno = 1
        Externo = 2
    End Enum

#End Region

#Region "Enumerador OrigemDados"
    ''' <summary>
    ''' Implicit values run from DigitacaoLivre = 0 to ContratoMaterialServico = 36. That member
    ''' shares its name with enOrigemSolicitacaoPlanejamento.ContratoMaterialServico, which is 13,
    ''' so the two must not be converted into each other by number.
    ''' </summary>
    Enum OrigemDados
        DigitacaoLivre
        EmpresaObra
        EmpresaNumero
        ObraCod
        BancoNum
        ContaBanco
        BancoContaBanco
        Cap
        DataMMDDAAAA
        DataMMAAAA
        DataMM
        DataAAAA
        Estado
        ServicoCod
        InsumoCod
        OrcamentoNum
        OrcamentoDescr
        PessoasCod
        PessoasNome
        ProdutoCod
        ProdutoNum
        Questionario
        PerguntasDescr
        RespostasDescr
        TipoRelacionameno
        UsuarioCod
        VeiculoDivulgacaoCod
        VendaNum
        QuestionarioCod
        PerguntasCod
        ValoresRespostaCod
        CategoriaInsumo
        CategoriasDeTipoDeMovimentacao
        ProdutoEmpObraCodigo
        FuncionarioNumCapRH
        EmpresaBancoContaBanco
        ContratoMaterialServico
    End Enum
#End Region

#Region "Enumerador ParametrosConsultaGeral"
    Enum ParametrosConsultaGeral
        Empresa
        Obra
        Usuario
    End Enum
#End Region

#Region "AcaoAtendimento"
    ''' <summary>
    ''' Every code from 1 to 13 is explicit, so members can be reordered without changing their
    ''' values, but new codes must not reuse an existing number.
    ''' </summary>
    Public Enum AcaoAtendimento
        boleto = 1
        boletoAvulso = 2
        extCliente = 3
        IRPF = 4
        segViaBoleto = 5
        boletoUAUWEB = 6
        extClienteUAUWEB = 7
        segViaBoletoUAUWEB = 8
        'PP#103127
        valoresPagosUAUWEB = 9
        EnvResumoAtdCliente = 10
        EnvSMSInfoUAU = 11
        EnvEmailInfoUAU = 12
        GeracaoCartaCobranca = 13
    End Enum
#End Region

#Region "AcaoRegistro"
    ''' <summary>
    ''' Implicit values: Inserir = 0, Alterar = 1, Excluir = 2, Cancelar = 3.
    ''' </summary>
    Public Enum AcaoRegistro
        Inserir
        Alterar
        Excluir
        Cancelar
    End Enum
#End Region

    ''' <summary>
    ''' Origin of a file the mobile app sends that no stored origin (1 Local, 2 AWS S3, 3 OneDrive) holds: a Dropbox
    ''' file is kept by the active storage integration (origin 99).
    ''' </summary>
    Public Enum OrigemAnexo
        Dropbox = 4
    End Enum

#Region "TipoCategoria"
    ''' <summary>
    ''' Tipo do estágio automático do terreno (Tipo_EstGTerr / Tipo_EstTerr; 0 or less is none).
    ''' </summary>
    Public Enum TipoCategoria
        CategoriasDeEstagio = 1
        CategoriasDePropostaDeTerreno = 5
    End Enum
#End Region

#Region "TipoDataRetorno"
    Enum TipoDataRetorno
        InicioMes
        FinalMes
    End Enum

    ''' <summary>
    ''' Which total a discount query returns, as the Modo_acd it filters (1 = discount linked to
    ''' another process).
    ''' </summary>
    Enum TipoDadosRetorno
        ValorProcessoDescontoVinculado = 1
    End Enum
#End Region

#Region "Tipo Validacao Documento"
    Enum TipoValidaCPFCNPJ
        Importacao = 1
        Manutencao = 2
    End Enum

    ''' <summary>
    ''' Tipo do documento formatado por FormatarCpfCnpj: CPF, CNPJ ou CEI.
    ''' </summary>
    Enum TipoCPFCNPJ
        Fisica = 0
        Juridica = 1
        Inscricao = 2
    End Enum
#End Region

#Region "Tipos de Impostos a Reter"
    ''' <summary>
    ''' IRRF through ISS take 0 to 6 implicitly. CSRF jumps to 11, so 7 to 10 name no tax, and a
    ''' member added after CSRF would get 12.
    ''' </summary>
    Public Enum ImpostosAReter
        IRRF
        IRPJ
        PIS
        COFINS
        CSLL
        INSS
        ISS
        CSRF = 11
    End Enum
#End Region

#Region "Colunas de Campanhas de desconto"
    ''' <summary>
    ''' indica as novas colunas que sera adicionado , esta funcao
    ''' tem que esta sincronizada com indexador IColVetCampanhas 
    ''' </summary>
    Enum colVetCampanha
        ''' <summary>
        ''' Column indexes are implicit, from empresa = 0 through InadimplenciaSoEmParcDaCampanha =
        ''' 25. That is the same value set explicitly on totalColunas. Adding or moving a column
        ''' shifts every index after it, and totalColunas does not follow on its own.
        ''' </summary>
        empresa
        PorcDesconto
        TipoDesconto
        AteHabiteSe
        DescrEmpresa
        Campanha
        DescrCampanha           'iniecx-1634
        obra
        venda

        ChaveEmpObrVenda        'iniecx-2326

        'iniecx-73454
        TipoObra
        QuitacaoAntecipacao

        'PRD-7847
        FaixaInicio
        FaixaFinal

        'PP100-14214
        PorEmpresa

        'PRD14320
        QuantidadeMinima
        ValorMinimo
        AtrasoMinimo
        AtrasoMaximo
        DataCadastroVendaInicio
        DataCadastroVendaFinal
        TiposParcelasPermitidas

        'OT84974
        tipoFaixa
        QtdParcInadimplenciaInicio
        QtdParcInadimplenciaFim

        'OT91267
        InadimplenciaSoEmParcDaCampanha

        '''''''''''''indicar coluna sempre ultimo
        totalColunas = 25
    End Enum
#End Region
End Class

Namespace FVS
    ''' <summary>
    ''' AutoDual makes the runtime generate a dual class interface for COM clients from the public
    ''' members. Changing their order or signatures changes that interface.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.AutoDual)> _
    Public Class ValidadeFVS
        ''' <summary>
        ''' Nenhuma is 0, the default for an unset field, and the constructor's optional default.
        ''' </summary>
        Public Enum OpcaoMarcadaFVS
            Nenhuma
            EstruturaAprovada
            EstruturaAprovadaEmSituacaoDesaprovar
            EstruturaNaoAprovada
            UnidadeAprovada
            UnidadeNaoAprovada
            EstagioAberto
            DesabilitaAreaAprovacaoUnidadeEstrutura
            PreencheQuemQuandoAprovou
        End Enum

        ''' <summary>
        ''' Backing fields for the properties below. Both constructors reach them only through those
        ''' properties.
        ''' </summary>
        Private fvsValidaValue As Boolean
        Private mensValidacaoValue As String
        Private valorRetornoValue As Object
        Private opcaoMarcadaValue As OpcaoMarcadaFVS

        ''' <summary>
        ''' A public parameterless constructor lets COM create the object. It leaves FVSValida
        ''' False, the message and return value Nothing, and OpcaoMarcada Nenhuma.
        ''' </summary>
        Sub New()

        End Sub

        ''' <summary>
        ''' Sets all four properties in one call. Only the flag and message are required; the return
        ''' value defaults to Nothing and the option to Nenhuma.
        ''' </summary>
        Sub New(fvsVal As Boolean, mensagem As String, Optional vlrRetorno As Object = Nothing, Optional opMarcada As OpcaoMarcadaFVS = OpcaoMarcadaFVS.Nenhuma)
            FVSValida = fvsVal
            MensValidacao = mensagem
            ValorRetorno = vlrRetorno
            OpcaoMarcada = opMarcada
        End Sub


        Public Property FVSValida As Boolean
            Get
                Return fvsValidaValue
            End Get
            Set(value As Boolean)
                fvsValidaValue = value
            End Set
        End Property

        Public Property MensValidacao As String
            Get
                Return mensValidacaoValue
            End Get
            Set(value As String)
                mensValidacaoValue = value
            End Set
        End Property

        ''' <summary>
        ''' Accepts any object or Nothing unchecked, so readers must test its runtime type before
        ''' use.
        ''' </summary>
        Public Property ValorRetorno As Object
            Get
                Return valorRetornoValue
            End Get
            Set(value As Object)
                valorRetornoValue = value
            End Set
        End Property

        Public Property OpcaoMarcada As OpcaoMarcadaFVS
            Get
                Return opcaoMarcadaValue
            End Get
            Set(value As OpcaoMarcadaFVS)
                opcaoMarcadaValue = value
            End Set
        End Property
    End Class
End Namespace
