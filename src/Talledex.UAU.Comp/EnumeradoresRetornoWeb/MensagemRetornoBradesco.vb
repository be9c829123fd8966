' Holds a fixed catalogue of integer return codes, each paired with a Portuguese message, in a
' class that passes itself as the type argument of the generic base EnumeradorSeguroAbstrato.
' Public constants hold the raw codes: -99, then -4 through 2, then 5, 6, 10, and 12 through 99.
' One shared read-only property per constant builds an instance from that constant and a fixed
' text, and it does so on every read, so nothing is cached in this class. To turn a received
' integer back into an instance, call ObtenhaInstanciaInterop, which hands the code to the
' inherited ObtenhaItem.
Imports Talledex.UAU.Comp.EnumeradoresSeguro

Namespace EnumeradoresRetornoWeb

''' <summary>
''' Apart from the constructors, constants, getters and the single method defined here, all storage
''' and lookup behaviour comes from EnumeradorSeguroAbstrato.
''' </summary>
Public Class MensagemRetornoBradesco

    Inherits EnumeradorSeguroAbstrato(Of MensagemRetornoBradesco)

#Region "Constantes"

    ''' <summary>
    ''' This is the only code below -4, and no constant covers -98 through -5, so an integer in that
    ''' range matches none of the codes declared here.
    ''' </summary>
    Public Const OPT_SERVICOINDISPONIVEL As Integer = -99
    ''' <summary>
    ''' Codes -4 to -1 form a contiguous negative run directly beneath zero.
    ''' </summary>
    Public Const OPT_TAMANHOCAMPOINVALIDO As Integer = -4
    Public Const OPT_TIPOCAMPOINVALIDO As Integer = -3
    Public Const OPT_CONTRADONAOENCONTRADO As Integer = -2
    Public Const OPT_CONTRATONAOAPROVADO As Integer = -1
    ''' <summary>
    ''' Zero separates the negative and positive runs, and an Integer field that was never assigned
    ''' also holds 0, so it compares equal to this constant.
    ''' </summary>
    Public Const OPT_SOLICITACAOATENDIDA As Integer = 0
    Public Const OPT_SOLICITACAONAOENCONTRADA As Integer = 1
    ''' <summary>
    ''' After 2 the positive run skips 3 and 4, so the next constant is 5.
    ''' </summary>
    Public Const OPT_SISTEMAINDISPONIVEL As Integer = 2
    Public Const OPT_INCLUSAOEFETUADA As Integer = 5
    Public Const OPT_DADOSINCONSISTENTES As Integer = 6
    ''' <summary>
    ''' The run jumps from 6 to 10, leaving 7, 8 and 9 without a constant, and then skips 11 before
    ''' 12.
    ''' </summary>
    Public Const OPT_ERROACESSOSUBROTINA As Integer = 10
    ''' <summary>
    ''' From 12 upward, every integer through 99 has exactly one constant, in ascending order.
    ''' </summary>
    Public Const OPT_CLIENTEBLOQUEADO As Integer = 12
    Public Const OPT_USUARIONAOAUTORIZADO As Integer = 13
    Public Const OPT_ESPECIEINVALIDA As Integer = 14
    Public Const OPT_INSCRICAOINVALIDA As Integer = 15
    Public Const OPT_CAMPOSDECURSOPRAZO As Integer = 16
    Public Const OPT_PAGADORNAOINFORMADO As Integer = 17
    Public Const OPT_ENDERECOINVALIDO As Integer = 18
    Public Const OPT_CEPINVALIDO As Integer = 19
    Public Const OPT_AGENCIADEPOSITARIOINVALIDA As Integer = 20
    Public Const OPT_CAMPOSINSTRUCAOPROTESTO As Integer = 21
    Public Const OPT_BANCOINVALIDO As Integer = 22
    Public Const OPT_SEUNUMEROINVALIDO As Integer = 23
    Public Const OPT_CAMPOSABATIMENTO As Integer = 24
    Public Const OPT_JUROSAMAIOR As Integer = 25
    Public Const OPT_DATAEMISSAOAPOSVENCIMENTO As Integer = 26
    Public Const OPT_DOCUMENTOSACADORINVALIDO As Integer = 27
    Public Const OPT_CAMPOSDESCONTO As Integer = 28
    Public Const OPT_CAMPOSSACADORAVALISTA As Integer = 29
    Public Const OPT_DATAVENCIMENTOANTESEMISSAO As Integer = 30
    Public Const OPT_DATADESCONTOANTESEMISSAO As Integer = 31
    Public Const OPT_DATADESCONTOMAIORVENCIMENTO As Integer = 32
    Public Const OPT_DESCONTOAMAIOR As Integer = 33
    Public Const OPT_TIPO As Integer = 34
    Public Const OPT_VALORABATIMENTOAMAIOR As Integer = 35
    ''' <summary>
    ''' This has the same description text as OPT_CEPINVALIDO (19) under code 36, so a reverse
    ''' lookup by text cannot tell the two apart; only the integer distinguishes them.
    ''' </summary>
    Public Const OPT_CEPINVALIDO1 As Integer = 36
    Public Const OPT_DATAEMISSAOINVALIDA As Integer = 37
    Public Const OPT_DATAVENCIMENTOINVALIDA As Integer = 38
    Public Const OPT_PERCENTUALACIMAMAXIMO As Integer = 39
    Public Const OPT_CGCCPFINVALIDO As Integer = 40
    Public Const OPT_PROTESTODECURSOINCOMPATIVEL As Integer = 41
    Public Const OPT_DADOSBANCARIOSINVALIDOS As Integer = 42
    Public Const OPT_ESPECIEDOCUMENTOINVALIDA As Integer = 43
    Public Const OPT_INFORME As Integer = 44
    Public Const OPT_INSTRUCAOPROTESTOINVALIDA As Integer = 45
    Public Const OPT_DIASPROTESTOINVALIDO As Integer = 46
    Public Const OPT_CODIGODESCONTOINVALIDO As Integer = 47
    Public Const OPT_CODIGOMULTAINVALIDO As Integer = 48
    Public Const OPT_CODIGOCOMISSAODIAINVALIDO As Integer = 49
    Public Const OPT_EXIGECGCSACADORAVALITA As Integer = 50
    Public Const OPT_CEPAGENCAINVALIDO As Integer = 51
    ''' <summary>
    ''' This pairs with OPT_DATAEMISSAOAPOSVENCIMENTO (26): code 26's text says 'maior que' while
    ''' this code's says 'maior ou igual', so only this one covers equal dates.
    ''' </summary>
    Public Const OPT_DATAEMISSAOAPOSVENCIMENTO1 As Integer = 52
    Public Const OPT_DATADESCONTOINVALIDA As Integer = 53
    Public Const OPT_DATAEMISSAOAPOSREGISTRO As Integer = 54
    Public Const OPT_PERCETUALMULTAACIMAPERMITIDO As Integer = 55
    Public Const OPT_PERCENTUALCOMISSAOACIMAPERMITIDO As Integer = 56
    Public Const OPT_PERCENTUALBONIFICACAOACIMAPERMITIDO As Integer = 57
    Public Const OPT_PRAZOPROTESTOINVALIDO As Integer = 58
    Public Const OPT_DATAVENCIMENTONAOINFORMADA As Integer = 59
    Public Const OPT_VALORIOFNAOPERMITIDO As Integer = 60
    Public Const OPT_ABATIMENTOJACADASTRADO As Integer = 61
    Public Const OPT_ABATIMENTONAOCADASTRADO As Integer = 62
    Public Const OPT_BONIFICACAODEVESERUNICA As Integer = 63
    Public Const OPT_DATABONIFICACAODESCONTOIGUAIS As Integer = 64
    Public Const OPT_NEGOCIACAOINEXISTENTE As Integer = 65
    Public Const OPT_CLIENTEINEXISTENTE As Integer = 66
    Public Const OPT_CNPJCPFINVALIDO As Integer = 67
    Public Const OPT_NUMERONAOPODESERINFORMADOPARASTATUS As Integer = 68
    Public Const OPT_TITULOJACADASTRADO As Integer = 69
    Public Const OPT_DATATIPOVENCIMENTOINCOMPATIVEIS As Integer = 70
    Public Const OPT_VENCIMENTOPOSTERIOR10ANOS As Integer = 71
    Public Const OPT_DIASPARAINSTRUCAOINFERIORPADRAO As Integer = 72
    Public Const OPT_DIASINSTRUCAOANTECIPAPROTESTO As Integer = 73
    Public Const OPT_VALORIOFOBRIGATORIO As Integer = 74
    Public Const OPT_VALORIOFINCOMPATIVELPRODUTO As Integer = 75
    Public Const OPT_TIPOABATIMENTOINVALIDO As Integer = 76
    Public Const OPT_STATUSINVALIDO As Integer = 77
    Public Const OPT_REGISTOONLINBANCODIFERENTE As Integer = 78
    Public Const OPT_FALTACARTAPROTESTO As Integer = 79
    Public Const OPT_TIPOVENCIMENTOINVALIDO As Integer = 80
    Public Const OPT_DESCONTOBONIFICACAOAMAIOR As Integer = 81
    Public Const OPT_DATADESCONTOBONIFICACAOFORASEQUENCIA As Integer = 82
    Public Const OPT_CAMPOSMULTA As Integer = 83
    Public Const OPT_CODIGOCOMISSAOINVALIDO As Integer = 84
    Public Const OPT_CAMPOSCOMISSAO As Integer = 85
    Public Const OPT_DUPLICADOTABELAOCORRENCIAS As Integer = 86
    Public Const OPT_PROTESTOEXISTENTE As Integer = 87
    Public Const OPT_DUPLICADOATUALIZACAOSEQUENCIAL As Integer = 88
    Public Const OPT_AVALISTAJACADASTRADO As Integer = 89
    Public Const OPT_INDICADOCIPINEXISTENTE As Integer = 90
    Public Const OPT_MOEDAINEXISTENTE As Integer = 91
    Public Const OPT_AGENCIAINEXISTENTE As Integer = 92
    Public Const OPT_ACESSORIOESCRITURALINEXISTENTE As Integer = 93
    Public Const OPT_POLOSERVICOINEXISTENTE As Integer = 94
    Public Const OPT_AGENCIACENTRALIZADORANAOCADASTRADA As Integer = 95
    Public Const OPT_TITULONAOENCONTRADO As Integer = 96
    Public Const OPT_IOFAMAIOR As Integer = 97
    Public Const OPT_DATAINVALIDA As Integer = 98
    ''' <summary>
    ''' This is the highest code, and with -99 as the lowest, every value here stays within -99..99.
    ''' </summary>
    Public Const OPT_PRODUTONAOCADASTRADO As Integer = 99

#End Region

#Region "Ctors"

    ''' <summary>
    ''' Only the identifier reaches the base constructor and no description travels with it, so any
    ''' text such an instance reports comes from whatever the base does in that case.
    ''' </summary>
    Public Sub New(identificador As Object)
        MyBase.New(identificador)
    End Sub

    ''' <summary>
    ''' Every getter in the region below uses this overload, and because it is public, outside code
    ''' can also build instances with identifiers that have no constant above, such as 3.
    ''' </summary>
    Public Sub New(identificador As Object, descricao As String)
        MyBase.New(identificador, descricao)
    End Sub

#End Region

#Region "Instantâncias"

    ''' <summary>
    ''' Every getter from here on returns New on each read, so reading ServicoIndisponivel twice
    ''' yields two separate objects and ServicoIndisponivel Is ServicoIndisponivel evaluates to
    ''' False.
    ''' </summary>
    Public Shared ReadOnly Property ServicoIndisponivel As MensagemRetornoBradesco
        Get
            ' This getter pairs -99 with a retry-later message, and it is the only one whose code
            ' lies outside -4..99.
            Return New MensagemRetornoBradesco(OPT_SERVICOINDISPONIVEL, "Serviço indisponível no momento. Tente novamente mais tarde.")
        End Get
    End Property

    Public Shared ReadOnly Property TamanhoCampoInvalido As MensagemRetornoBradesco
        Get
            ' The description ends in a space, as several others here do, so code that compares or
            ' measures the text exactly must include that trailing character.
            Return New MensagemRetornoBradesco(OPT_TAMANHOCAMPOINVALIDO, "Tamanho do campo inválido ")
        End Get
    End Property

    Public Shared ReadOnly Property TipoCampoInvalido As MensagemRetornoBradesco
        Get
            ' Code -3 sits next to -4, and per their texts one concerns a field's length and the
            ' other its type.
            Return New MensagemRetornoBradesco(OPT_TIPOCAMPOINVALIDO, "Tipo do campo inválido")
        End Get
    End Property

    Public Shared ReadOnly Property ContradoNaoEncontrado As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_CONTRADONAOENCONTRADO, "Contrato não encontrado ")
        End Get
    End Property

    Public Shared ReadOnly Property ContratoNaoAprovado As MensagemRetornoBradesco
        Get
            ' Code -1 is the last negative value before zero.
            Return New MensagemRetornoBradesco(OPT_CONTRATONAOAPROVADO, "Contrato não aprovado")
        End Get
    End Property

    Public Shared ReadOnly Property SolicitacaoAtendida As MensagemRetornoBradesco
        Get
            ' This is the instance for code 0, so an unset Integer code, which also holds 0, lines
            ' up with this entry rather than with an error code.
            Return New MensagemRetornoBradesco(OPT_SOLICITACAOATENDIDA, "Solicitação atendida ")
        End Get
    End Property

    Public Shared ReadOnly Property SolicitacaoNaoEncontrada As MensagemRetornoBradesco
        Get
            ' Code 1 sits next to 0 and reports the request as not found, the counterpart of code
            ' 0's attended request.
            Return New MensagemRetornoBradesco(OPT_SOLICITACAONAOENCONTRADA, "Solicitação não encontrada")
        End Get
    End Property

    Public Shared ReadOnly Property SistemaIndisponivel As MensagemRetornoBradesco
        Get
            ' Both code 2 and ServicoIndisponivel (-99) describe unavailability, so a check for
            ' that condition has to test both integers, not just one.
            Return New MensagemRetornoBradesco(OPT_SISTEMAINDISPONIVEL, "Erro Genérico – sistema indisponível ")
        End Get
    End Property

    Public Shared ReadOnly Property InclusaoEfetuada As MensagemRetornoBradesco
        Get
            ' Code 5 follows 2 directly in this region because 3 and 4 have neither a constant nor
            ' a getter.
            Return New MensagemRetornoBradesco(OPT_INCLUSAOEFETUADA, "Inclusão efetuada")
        End Get
    End Property

    Public Shared ReadOnly Property DadosInconsistentes As MensagemRetornoBradesco
        Get
            ' Code 6 carries a general inconsistency message, while specific field problems have
            ' their own codes from 12 upward.
            Return New MensagemRetornoBradesco(OPT_DADOSINCONSISTENTES, "Dados inconsistentes ")
        End Get
    End Property

    Public Shared ReadOnly Property ErroAcessoSubrotina As MensagemRetornoBradesco
        Get
            ' Code 10 follows 6, matching the gap at 7 through 9 in the constants.
            Return New MensagemRetornoBradesco(OPT_ERROACESSOSUBROTINA, "Erro Acesso Subrotina")
        End Get
    End Property

    Public Shared ReadOnly Property ClienteBloqueado As MensagemRetornoBradesco
        Get
            ' Code 12 comes next because there is no getter for 11, so that value has no instance
            ' here.
            Return New MensagemRetornoBradesco(OPT_CLIENTEBLOQUEADO, "Cliente/Negociação Bloqueado ")
        End Get
    End Property

    Public Shared ReadOnly Property UsuarioNaoAutorizado As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_USUARIONAOAUTORIZADO, "Usuário não Autorizado")
        End Get
    End Property

    Public Shared ReadOnly Property EspecieInvalida As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_ESPECIEINVALIDA, "Espécie Título Inválida ")
        End Get
    End Property

    Public Shared ReadOnly Property InscricaoInvalida As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_INSCRICAOINVALIDA, "Tipo/Número Inscrição Inválido")
        End Get
    End Property

    Public Shared ReadOnly Property CamposDecursoPrazo As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_CAMPOSDECURSOPRAZO, "Informe todos os campos para decurso de Prazo ")
        End Get
    End Property

    Public Shared ReadOnly Property PagadorNaoInformado As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_PAGADORNAOINFORMADO, "Nome do Pagador Especial Não Informado")
        End Get
    End Property

    Public Shared ReadOnly Property EnderecoInvalido As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_ENDERECOINVALIDO, "Endereço Inválido ")
        End Get
    End Property

    Public Shared ReadOnly Property CepInvalido As MensagemRetornoBradesco
        Get
            ' Compared by text, this instance and CepInvalido1 look the same; compared by code,
            ' they are 19 and 36.
            Return New MensagemRetornoBradesco(OPT_CEPINVALIDO, "CEP Inválido")
        End Get
    End Property

    Public Shared ReadOnly Property AgenciaDepositarioInvalida As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_AGENCIADEPOSITARIOINVALIDA, "Agência Depositária Inválida ")
        End Get
    End Property

    Public Shared ReadOnly Property CamposInstrucaoProtesto As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_CAMPOSINSTRUCAOPROTESTO, "Informe todos os campos para Instrução de Protesto")
        End Get
    End Property

    Public Shared ReadOnly Property BancoInvalido As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_BANCOINVALIDO, "Banco Inválido ")
        End Get
    End Property

    Public Shared ReadOnly Property SeuNumeroInvalido As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_SEUNUMEROINVALIDO, "Seu Número Inválido")
        End Get
    End Property

    Public Shared ReadOnly Property CamposAbatimento As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_CAMPOSABATIMENTO, "Informe todos os campos para Abatimento ")
        End Get
    End Property

    Public Shared ReadOnly Property JurosAMaior As MensagemRetornoBradesco
        Get
            ' Code 25 is one of several over-the-title-value messages; the others are 35 for
            ' abatement, 33 for discount/bonus, 81 for accumulated discount/bonus and 97 for IOF.
            Return New MensagemRetornoBradesco(OPT_JUROSAMAIOR, "Valor dos Juros maior que o Valor do Título")
        End Get
    End Property

    Public Shared ReadOnly Property DataEmissaoAposVencimento As MensagemRetornoBradesco
        Get
            ' Code 26 uses the strict 'maior que', DataEmissaoAposVencimento1 (52) covers 'maior
            ' ou igual', and DataVencimentoAntesEmissao (30) states the same pair of dates from
            ' the due-date side.
            Return New MensagemRetornoBradesco(OPT_DATAEMISSAOAPOSVENCIMENTO, "Data de Emissão maior que a Data de Vencimento ")
        End Get
    End Property

    Public Shared ReadOnly Property DocumentoSacadorInvalido As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_DOCUMENTOSACADORINVALIDO, "Documento do Sacador Avalista Inválido")
        End Get
    End Property

    Public Shared ReadOnly Property CamposDesconto As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_CAMPOSDESCONTO, "Informe todos os campos para Desconto ")
        End Get
    End Property

    Public Shared ReadOnly Property CamposSacadorAvalista As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_CAMPOSSACADORAVALISTA, "Informe todos os campos para Sacador Avalista")
        End Get
    End Property

    Public Shared ReadOnly Property DataVencimentoAntesEmissao As MensagemRetornoBradesco
        Get
            ' Code 30 includes equality ('Menor ou igual'), so equal issue and due dates fall
            ' under this text, which matches code 52's wording from the other side.
            Return New MensagemRetornoBradesco(OPT_DATAVENCIMENTOANTESEMISSAO, "Data Vencimento Menor ou igual Data Emissão ")
        End Get
    End Property

    Public Shared ReadOnly Property DataDescontoAntesEmissao As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_DATADESCONTOANTESEMISSAO, "Data Desconto menor ou igual Data Emissão")
        End Get
    End Property

    Public Shared ReadOnly Property DataDescontoMaiorVencimento As MensagemRetornoBradesco
        Get
            ' Code 32 covers a discount date after the due date and code 31 one on or before the
            ' issue date, so together they bracket the accepted discount-date window.
            Return New MensagemRetornoBradesco(OPT_DATADESCONTOMAIORVENCIMENTO, "Data Desconto maior que Data Vencimento ")
        End Get
    End Property

    Public Shared ReadOnly Property DescontoAMaior As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_DESCONTOAMAIOR, "Valor Desconto/Bonificação maior ou igual Valor Título")
        End Get
    End Property

    Public Shared ReadOnly Property Tipo As MensagemRetornoBradesco
        Get
            ' The property is named Tipo, and its text lists 1, 2 or 3 as accepted values, but
            ' nothing here checks any value; the instance only carries code 34 and the message.
            Return New MensagemRetornoBradesco(OPT_TIPO, "Tipo informado deve ser 1, 2 ou 3")
        End Get
    End Property

    Public Shared ReadOnly Property ValorAbatimentoAMaior As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_VALORABATIMENTOAMAIOR, "Valor Abatimento maior que o Valor do Título")
        End Get
    End Property

    Public Shared ReadOnly Property CepInvalido1 As MensagemRetornoBradesco
        Get
            ' This is the same text as CepInvalido; the getter differs only in passing
            ' OPT_CEPINVALIDO1, which is 36 instead of 19.
            Return New MensagemRetornoBradesco(OPT_CEPINVALIDO1, "CEP Inválido")
        End Get
    End Property

    Public Shared ReadOnly Property DataEmissaoInvalida As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_DATAEMISSAOINVALIDA, "Data Emissão Inválida")
        End Get
    End Property

    Public Shared ReadOnly Property DataVencimentoInvalida As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_DATAVENCIMENTOINVALIDA, "Data Vencimento Inválida ")
        End Get
    End Property

    Public Shared ReadOnly Property PercentualAcimaMaximo As MensagemRetornoBradesco
        Get
            ' The 100,00 in the text uses a comma as the decimal separator and is message content
            ' only, so this class neither parses nor enforces it.
            Return New MensagemRetornoBradesco(OPT_PERCENTUALACIMAMAXIMO, "Percentual informado maior ou igual 100,00")
        End Get
    End Property

    Public Shared ReadOnly Property CGCCPFInvalido As MensagemRetornoBradesco
        Get
            ' Code 40 has a close counterpart in CNPJCPFInvalido (67), so handling of invalid
            ' document numbers may need to cover both integers.
            Return New MensagemRetornoBradesco(OPT_CGCCPFINVALIDO, "Número CGC/CPF inválido ")
        End Get
    End Property

    Public Shared ReadOnly Property ProtestoDecursoIncompativel As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_PROTESTODECURSOINCOMPATIVEL, "Protesto Automático x Decurso de Prazo Incompatível")
        End Get
    End Property

    Public Shared ReadOnly Property DadosBancariosInvalidos As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_DADOSBANCARIOSINVALIDOS, "Banco/Agência Depositária Inválido")
        End Get
    End Property

    Public Shared ReadOnly Property EspecieDocumentoInvalida As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_ESPECIEDOCUMENTOINVALIDA, "Espécie de Documento inválido")
        End Get
    End Property

    Public Shared ReadOnly Property Informe As MensagemRetornoBradesco
        Get
            ' The options 1 and 2 named in the text are literal message content, and code 44
            ' carries no further data.
            Return New MensagemRetornoBradesco(OPT_INFORME, "Informe 1-contra apresentação ou 2-a vista ")
        End Get
    End Property

    Public Shared ReadOnly Property InstrucaoProtestoInvalida As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_INSTRUCAOPROTESTOINVALIDA, "Código da instrução de protesto inválido")
        End Get
    End Property

    Public Shared ReadOnly Property DiasProtestoInvalido As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_DIASPROTESTOINVALIDO, "Dias para instrução de protesto inválido ")
        End Get
    End Property

    Public Shared ReadOnly Property CodigoDescontoInvalido As MensagemRetornoBradesco
        Get
            ' Codes 47, 48, 49 and 84 each reject a code value, for discount, fine, daily comissão
            ' de permanência and comissão de permanência respectively.
            Return New MensagemRetornoBradesco(OPT_CODIGODESCONTOINVALIDO, "Código para desconto inválido")
        End Get
    End Property

    Public Shared ReadOnly Property CodigoMultaInvalido As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_CODIGOMULTAINVALIDO, "Código para multa inválido ")
        End Get
    End Property

    Public Shared ReadOnly Property CodigoComissaoDiaInvalido As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_CODIGOCOMISSAODIAINVALIDO, "Código para comissão permanência dia inválido")
        End Get
    End Property

    Public Shared ReadOnly Property ExigeCGCSacadorAvalita As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_EXIGECGCSACADORAVALITA, "Espécie Documento exige CGC para Sacador Avalista ")
        End Get
    End Property

    Public Shared ReadOnly Property CEPAgencaInvalido As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_CEPAGENCAINVALIDO, "CEP e/ou Banco/Agência Depositária Inválido")
        End Get
    End Property

    Public Shared ReadOnly Property DataEmissaoAposVencimento1 As MensagemRetornoBradesco
        Get
            ' With code 52, equal issue and due dates land here, whereas code 26's text only
            ' covers a strictly later issue date.
            Return New MensagemRetornoBradesco(OPT_DATAEMISSAOAPOSVENCIMENTO1, "Data Emissão maior ou igual Data Vencimento ")
        End Get
    End Property

    Public Shared ReadOnly Property DataDescontoInvalida As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_DATADESCONTOINVALIDA, "Data Desconto Inválida")
        End Get
    End Property

    Public Shared ReadOnly Property DataEmissaoAposRegistro As MensagemRetornoBradesco
        Get
            ' Code 54 compares the issue date with the registration date, a different pair from
            ' the issue/due checks at 26, 30 and 52.
            Return New MensagemRetornoBradesco(OPT_DATAEMISSAOAPOSREGISTRO, "Data emissão maior Data Registro")
        End Get
    End Property

    Public Shared ReadOnly Property PercetualMultaAcimaPermitido As MensagemRetornoBradesco
        Get
            ' Codes 55, 56 and 57 reject percentages above an allowed limit for fine, comissão de
            ' permanência and bonus, whereas code 39 states a fixed 100,00 ceiling.
            Return New MensagemRetornoBradesco(OPT_PERCETUALMULTAACIMAPERMITIDO, "Percentual multa informado maior que o permitido")
        End Get
    End Property

    Public Shared ReadOnly Property PercentualComissaoAcimaPermitido As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_PERCENTUALCOMISSAOACIMAPERMITIDO, "Percentual comissão permanência informado maior que o Permitido ")
        End Get
    End Property

    Public Shared ReadOnly Property PercentualBonificacaoAcimaPermitido As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_PERCENTUALBONIFICACAOACIMAPERMITIDO, "Percentual Bonificação informado maior que o permitido")
        End Get
    End Property

    Public Shared ReadOnly Property PrazoProtestoInvalido As MensagemRetornoBradesco
        Get
            ' Code 58 concerns the protest deadline; the neighbouring protest messages are 45 and
            ' 46 for the instruction code and days, and 87 for an existing request.
            Return New MensagemRetornoBradesco(OPT_PRAZOPROTESTOINVALIDO, "Prazo para Protesto inválido")
        End Get
    End Property

    Public Shared ReadOnly Property DataVencimentoNaoInformada As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_DATAVENCIMENTONAOINFORMADA, "Informe a data ou tipo do vencimento")
        End Get
    End Property

    Public Shared ReadOnly Property ValorIOFNaoPermitido As MensagemRetornoBradesco
        Get
            ' The product numbers in this text are fixed message content, and code 60 is not tied
            ' to those values anywhere in this class.
            Return New MensagemRetornoBradesco(OPT_VALORIOFNAOPERMITIDO, "Valor do IOF não permitido para produtos 05,15,43 ou 44 ")
        End Get
    End Property

    Public Shared ReadOnly Property AbatimentoJaCadastrado As MensagemRetornoBradesco
        Get
            ' Codes 61 and 62 are opposites, one reporting an abatement already present and the
            ' other its absence, so handlers keyed on either must keep them apart.
            Return New MensagemRetornoBradesco(OPT_ABATIMENTOJACADASTRADO, "Abatimento já cadastrado para o título")
        End Get
    End Property

    Public Shared ReadOnly Property AbatimentoNaoCadastrado As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_ABATIMENTONAOCADASTRADO, "Abatimento não cadastrado para o título ")
        End Get
    End Property

    Public Shared ReadOnly Property BonificacaoDeveSerUnica As MensagemRetornoBradesco
        Get
            ' Per its text, code 63 allows only one bonus per title, and the related date-ordering
            ' messages are 64 and 82.
            Return New MensagemRetornoBradesco(OPT_BONIFICACAODEVESERUNICA, "Não é permitida mais de uma bonificação para o título")
        End Get
    End Property

    Public Shared ReadOnly Property DataBonificacaoDescontoIguais As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_DATABONIFICACAODESCONTOIGUAIS, "Não é permitido datas de desconto/bonificação iguais")
        End Get
    End Property

    Public Shared ReadOnly Property NegociacaoInexistente As MensagemRetornoBradesco
        Get
            ' Codes 65 and 66 report a missing negotiation and a missing client, whereas code 12
            ' reports one that exists but is blocked.
            Return New MensagemRetornoBradesco(OPT_NEGOCIACAOINEXISTENTE, "Negociação inexistente")
        End Get
    End Property

    Public Shared ReadOnly Property ClienteInexistente As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_CLIENTEINEXISTENTE, "Cliente inexistente ")
        End Get
    End Property

    Public Shared ReadOnly Property CNPJCPFInvalido As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_CNPJCPFINVALIDO, "CNPJ/CPF inválido")
        End Get
    End Property

    Public Shared ReadOnly Property NumeroNaoPodeserInformadoParaStatus As MensagemRetornoBradesco
        Get
            ' The status value 4 appears only inside the message text, and this class stores no
            ' status.
            Return New MensagemRetornoBradesco(OPT_NUMERONAOPODESERINFORMADOPARASTATUS, "N.Número não pode ser informado quando status 4 ")
        End Get
    End Property

    Public Shared ReadOnly Property TituloJaCadastrado As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_TITULOJACADASTRADO, "Título já cadastrado")
        End Get
    End Property

    Public Shared ReadOnly Property DataTipoVencimentoIncompativeis As MensagemRetornoBradesco
        Get
            ' Code 70 reports a due date and due type that do not fit together, while code 59 asks
            ' for one of them when neither is given.
            Return New MensagemRetornoBradesco(OPT_DATATIPOVENCIMENTOINCOMPATIVEIS, "Data e tipo de vencimento incompatíveis ")
        End Get
    End Property

    Public Shared ReadOnly Property VencimentoPosterior10Anos As MensagemRetornoBradesco
        Get
            ' The ten-year limit exists only in the message, and no date arithmetic happens here.
            Return New MensagemRetornoBradesco(OPT_VENCIMENTOPOSTERIOR10ANOS, "Data de vencimento não pode ser posterior a 10 anos")
        End Get
    End Property

    Public Shared ReadOnly Property DiasParaInstrucaoInferiorPadrao As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_DIASPARAINSTRUCAOINFERIORPADRAO, "Dias para instrução inferior ao padrão ")
        End Get
    End Property

    Public Shared ReadOnly Property DiasInstrucaoAntecipaProtesto As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_DIASINSTRUCAOANTECIPAPROTESTO, "Dias para instrução antecipa data de protesto")
        End Get
    End Property

    Public Shared ReadOnly Property ValorIOFObrigatorio As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_VALORIOFOBRIGATORIO, "Valor IOF obrigatório ")
        End Get
    End Property

    Public Shared ReadOnly Property ValorIOFIncompativelProduto As MensagemRetornoBradesco
        Get
            ' Codes 60, 74, 75 and 97 all concern the IOF value, each with its own text, so
            ' callers that group IOF problems need all four.
            Return New MensagemRetornoBradesco(OPT_VALORIOFINCOMPATIVELPRODUTO, "Valor IOF incompatível com id produto")
        End Get
    End Property

    Public Shared ReadOnly Property TipoAbatimentoInvalido As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_TIPOABATIMENTOINVALIDO, "Tipo de abatimento inválido ")
        End Get
    End Property

    Public Shared ReadOnly Property StatusInvalido As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_STATUSINVALIDO, "Status Inválido")
        End Get
    End Property

    Public Shared ReadOnly Property RegistoOnlinBancoDiferente As MensagemRetornoBradesco
        Get
            ' The bank number in this text is message content only, and this class compares no
            ' bank value.
            Return New MensagemRetornoBradesco(OPT_REGISTOONLINBANCODIFERENTE, "Registro on line não permite banco diferente de 237")
        End Get
    End Property

    Public Shared ReadOnly Property FaltaCartaProtesto As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_FALTACARTAPROTESTO, "Carta para protesto não recebida")
        End Get
    End Property

    Public Shared ReadOnly Property TipoVencimentoInvalido As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_TIPOVENCIMENTOINVALIDO, "Tipo de vencimento inválido")
        End Get
    End Property

    Public Shared ReadOnly Property DescontoBonificacaoAMaior As MensagemRetornoBradesco
        Get
            ' Code 81 refers to the accumulated discount/bonus total and code 33 to a single
            ' discount/bonus value, and both texts use 'maior ou igual'.
            Return New MensagemRetornoBradesco(OPT_DESCONTOBONIFICACAOAMAIOR, "Valor acumulado desconto / bonificação maior ou igual valor título")
        End Get
    End Property

    Public Shared ReadOnly Property DataDescontoBonificacaoForaSequencia As MensagemRetornoBradesco
        Get
            ' Code 82 concerns the ordering of several discount/bonus dates, while code 64 forbids
            ' any two of them being equal.
            Return New MensagemRetornoBradesco(OPT_DATADESCONTOBONIFICACAOFORASEQUENCIA, "Datas desconto/bonificação fora de sequência")
        End Get
    End Property

    Public Shared ReadOnly Property CamposMulta As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_CAMPOSMULTA, "Informe todos os campos para multa")
        End Get
    End Property

    Public Shared ReadOnly Property CodigoComissaoInvalido As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_CODIGOCOMISSAOINVALIDO, "Código comissão permanência inválido ")
        End Get
    End Property

    Public Shared ReadOnly Property CamposComissao As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_CAMPOSCOMISSAO, "Informe todos os campos para comissão permanência")
        End Get
    End Property

    Public Shared ReadOnly Property DuplicadoTabelaOcorrencias As MensagemRetornoBradesco
        Get
            ' Codes 86 and 88 both report duplicated records, in different stores named by their
            ' texts, so a duplicate check has to consider both.
            Return New MensagemRetornoBradesco(OPT_DUPLICADOTABELAOCORRENCIAS, "Registro duplicado na tabela de ocorrências ")
        End Get
    End Property

    Public Shared ReadOnly Property ProtestoExistente As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_PROTESTOEXISTENTE, "Solicitação de protesto já existente")
        End Get
    End Property

    Public Shared ReadOnly Property DuplicadoAtualizacaoSequencial As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_DUPLICADOATUALIZACAOSEQUENCIAL, "Registro duplicado na base de atualização sequencial ")
        End Get
    End Property

    Public Shared ReadOnly Property AvalistaJaCadastrado As MensagemRetornoBradesco
        Get
            ' With code 89 here, code 29 for an incomplete sacador avalista group and 27 for an
            ' invalid sacador avalista document, problems with the sacador avalista span three
            ' codes.
            Return New MensagemRetornoBradesco(OPT_AVALISTAJACADASTRADO, "Sacador avalista já cadastrado")
        End Get
    End Property

    Public Shared ReadOnly Property IndicadoCIPInexistente As MensagemRetornoBradesco
        Get
            ' Codes 90 through 95 report reference data that does not exist or is not registered,
            ' and each text names a different kind of record.
            Return New MensagemRetornoBradesco(OPT_INDICADOCIPINEXISTENTE, "Indicador CIP inexistente ")
        End Get
    End Property

    Public Shared ReadOnly Property MoedaInexistente As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_MOEDAINEXISTENTE, "Moeda negociada inexistente")
        End Get
    End Property

    Public Shared ReadOnly Property AgenciaInexistente As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_AGENCIAINEXISTENTE, "Banco/agência operadora inexistente ")
        End Get
    End Property

    Public Shared ReadOnly Property AcessorioEscrituralInexistente As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_ACESSORIOESCRITURALINEXISTENTE, "Acessório escritural negociado inexistente")
        End Get
    End Property

    Public Shared ReadOnly Property PoloServicoInexistente As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_POLOSERVICOINEXISTENTE, "Pólo de serviço inexistente para banco/agência")
        End Get
    End Property

    Public Shared ReadOnly Property AgenciaCentralizadoraNaoCadastrada As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_AGENCIACENTRALIZADORANAOCADASTRADA, "Banco / agência centralizadora não cadastrada para banco / agência depositária")
        End Get
    End Property

    Public Shared ReadOnly Property TituloNaoEncontrado As MensagemRetornoBradesco
        Get
            ' The module name in the text is kept verbatim as part of the message and is not read
            ' or used anywhere else in this class.
            Return New MensagemRetornoBradesco(OPT_TITULONAOENCONTRADO, "Título não encontrado pelo módulo CBON8230 ")
        End Get
    End Property

    Public Shared ReadOnly Property IOFAMaior As MensagemRetornoBradesco
        Get
            Return New MensagemRetornoBradesco(OPT_IOFAMAIOR, "Valor IOF maior ou igual valor título")
        End Get
    End Property

    Public Shared ReadOnly Property DataInvalida As MensagemRetornoBradesco
        Get
            ' Code 98 is a general invalid-date message, separate from the specific issue (37),
            ' due (38) and discount (53) date codes.
            Return New MensagemRetornoBradesco(OPT_DATAINVALIDA, "Data Inválida")
        End Get
    End Property

    Public Shared ReadOnly Property ProdutoNaoCadastrado As MensagemRetornoBradesco
        Get
            ' This is the last getter, code 99, at the top of the range; adding a code means
            ' adding both a constant and a getter, because no list in this class ties the two
            ' together.
            Return New MensagemRetornoBradesco(OPT_PRODUTONAOCADASTRADO, "Id Prod/Cta não cadastrados")
        End Get
    End Property

#End Region

#Region "Métodos"

    ''' <summary>
    ''' This is an instance method, not Shared, so a caller first needs some existing instance, for
    ''' example InclusaoEfetuada.ObtenhaInstanciaInterop(69), and it is the argument, not the
    ''' receiver's own code, that gets passed on.
    ''' </summary>
    Public Function ObtenhaInstanciaInterop(identificador As Integer) As MensagemRetornoBradesco
        ' The Integer goes unchanged to the inherited ObtenhaItem, and its result is returned
        ' as-is; nothing here checks the value against -99..99 or the gaps, so a value like 3
        ' reaches the base untouched.
        Return ObtenhaItem(identificador)
    End Function

#End Region

End Class

End Namespace
