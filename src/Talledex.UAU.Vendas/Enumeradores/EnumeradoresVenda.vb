' Defines the sales module's enumerations as nested types of one COM-exposed class, so callers
' reach them as EnumeradoresVenda.TypeName. Most types are status or kind codes with explicit
' numbers. Many carry XmlEnum texts that put the digit string, not the member name, into XML.
' Several of those add a second name on 0, marked XmlIgnore, which is the same runtime value as
' the first member. The later types list 1-based column positions for each spreadsheet tab, each
' ending in a hand-set TotalColunas. Changing an explicit value, or inserting a member into an
' implicitly numbered type, shifts the number that member or every later one carries.
Imports System.CodeDom.Compiler
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization

Namespace Enumeradores

''' <summary>
''' ComClass has the VB compiler expose the class's public members to COM. The class declares no
''' fields and holds no state. Its nested enums are reached through the class name.
''' </summary>
<ComClass()> _
Public Class EnumeradoresVenda

    Public Sub Inicializacao()

    End Sub

    ''' <summary>
    ''' The explicit codes have gaps: 5, 6, 10, 15, 18, 19, 20, 25. Casting any other integer, such
    ''' as 7, gives a value that Enum.IsDefined reports as undefined. A field left at its default
    ''' holds 0, which names no member.
    ''' </summary>
    Public Enum IntencoesDeVenda
        Pendente = 5
        EmPagamento = 6
        Creditado = 10
        Expirado = 15
        CancelamentoIniciado = 18
        EmCancelamento = 19
        Cancelado = 20
        PagamentoRecusado = 25
    End Enum

    ''' <summary>
    ''' Codes step by 5 (5, 10, 15), so 0, the default of an unassigned field, matches no member
    ''' here either.
    ''' </summary>
    Public Enum IntencoesDePedido
        Aberto = 5
        Pago = 10
        Cancelado = 15
    End Enum

    ''' <summary>
    ''' With XmlEnum, XmlSerializer writes and reads the digit text instead of the name. For
    ''' example, CreditoAVista travels as "1" rather than "CreditoAVista". In this type each text
    ''' equals the member's numeric value.
    ''' </summary>
    <Serializable()>
    <GeneratedCode("System.Xml", "4.6.1067.0")>
    Public Enum ModalidadeCartao
        <XmlEnum("0")> Debito = 0
        <XmlEnum("1")> CreditoAVista = 1
        <XmlEnum("2")> CreditoParceladoSemJuros = 2
    End Enum

    ''' <summary>
    ''' XmlEnum applies without Serializable or GeneratedCode, so Nao and Sim still travel as "0"
    ''' and "1". Those two attributes change neither the numbers nor the XML text.
    ''' </summary>
    Public Enum SimNao
        <XmlEnum("0")> Nao = 0
        <XmlEnum("1")> Sim = 1
    End Enum

    <Serializable()>
    <GeneratedCode("System.Xml", "4.6.1067.0")>
    Public Enum EntradaSaida
        <XmlEnum("0")> Entrada = 0
        <XmlEnum("1")> Saida = 1
    End Enum

    ''' <summary>
    ''' Without XmlEnum, XmlSerializer would write the member names Venda and Proposta, not digits.
    ''' The numbers 0 and 1 are what a cast to Integer returns.
    ''' </summary>
    Public Enum OrigemRecebimento

        Venda = 0
        Proposta = 1

    End Enum

    ''' <summary>
    ''' PixTransacaoCob.StatusPixCob_Ptc codes (036's EnBacen): 1 active, 2 received, 32 removed as
    ''' the proposal was deleted (GerPropostaVenda.TransactionStatus.Cancelado). No stored code
    ''' names a processed or a returned charge: 35 and 36 lie past EnBacen's 1 to 34.
    ''' </summary>
    Public Enum StatusPix
        ''' <summary>
        ''' Values start at 1, so an unassigned StatusPix field holds 0, which none of the five
        ''' members names.
        ''' </summary>
        CRIADA = 1
        PAGA = 2
        CANCELADA = 32
        PROCESSADA = 35
        DEVOLVIDA = 36
    End Enum

    ''' <summary>
    ''' Contiguous 0 to 11, each given explicitly. A member appended after Auditoria without a value
    ''' would take 12 (previous plus one).
    ''' </summary>
    Public Enum LocalRecebimento

        AssistRecebimento = 0
        Recebimento = 1
        RecebimentoAuto = 2
        RecebimentoAssociativo = 3
        RecebimentoAssociativoAuto = 4
        Webservice = 5
        ContasReceber = 6
        ProUau = 7
        CobrancaTerceirizada = 8
        RecebimentoCobrancaEletronico = 9
        Pix = 10
        Auditoria = 11

    End Enum

    ''' <summary>
    ''' The XML text and the integer are two separate mappings that happen to agree (0 to 4). A new
    ''' status needs both its number and its XmlEnum text set, or the XML form and the cast form
    ''' will disagree.
    ''' </summary>
    <Serializable()>
    <GeneratedCode("System.Xml", "4.6.1067.0")>
    Public Enum StatusComissao

        <XmlEnum("0")> NaoLiberado = 0
        <XmlEnum("1")> Liberado = 1
        <XmlEnum("2")> Pago = 2
        <XmlEnum("3")> Cancelado = 3
        <XmlEnum("4")> Bloqueado = 4

    End Enum

    ''' <summary>
    ''' Not XML-mapped, so XML output would carry member names. Casts use 0 to 3 in declaration
    ''' order.
    ''' </summary>
    Public Enum RegraLiberacaoComissao

        Liberada = 0
        RecebimentoPorcentagemContrato = 1
        RecebimentoDeParcela = 2
        StatusEscritura = 3

    End Enum

    <Serializable()>
    <GeneratedCode("System.Xml", "4.6.1067.0")>
    Public Enum TipoLancamentoDoControleDeComissao

        <XmlEnum("0")> Comissao = 0
        <XmlEnum("1")> Bonificacao = 1

    End Enum

    ''' <summary>
    ''' No explicit values, so ValorDoContrato is 0, ParcelasDoContrato 1 and ValorFixo 2. Inserting
    ''' a member before ValorFixo would renumber it.
    ''' </summary>
    Public Enum FormaCalculoComisaso
        ValorDoContrato
        ParcelasDoContrato
        ValorFixo
    End Enum

    <Serializable()>
    <GeneratedCode("System.Xml", "4.6.1067.0")>
    Public Enum TipoDePagamentoDaComissao
        <XmlEnum("0")> Direto = 0
        <XmlEnum("1")> Indireto = 1
    End Enum

    ''' <summary>
    ''' Titular is 0, so it is also what an unassigned field of this type reads as.
    ''' </summary>
    Public Enum TipoDeCliente
        Titular = 0
        NaoTitular = 1
        Avalista = 2
    End Enum
    
    ''' <summary>
    ''' Uses the same numbers 0 to 2 as TipoDeCliente, but a cast between the two types maps by
    ''' number only. For example, Avalista (2) cast to this type becomes FiadorParaCliente.
    ''' </summary>
    Public Enum TipoDeClienteAluguel
        Locatario = 0
        LocatarioSolidario = 1
        FiadorParaCliente = 2
    End Enum

    ''' <summary>
    ''' Values are explicit and not in line order: -1 sits between 5 and 6. The order of the lines
    ''' therefore changes no member's number.
    ''' </summary>
    <Serializable()>
    <GeneratedCode("System.Xml", "4.6.1067.0")>
    Public Enum TipoDeVenda

        <XmlEnum("0")> Venda = 0
        <XmlEnum("1")> Aluguel = 1
        <XmlEnum("2")> AluguelGarantido = 2
        <XmlEnum("3")> TransacaoFinanceira = 3
        <XmlEnum("4")> Revenda = 4
        <XmlEnum("5")> AluguelShopping = 5
        ''' <summary>
        ''' XmlIgnore leaves -1 out of the XML mapping, so NaoInformado has no XML text; only the
        ''' members 0 to 6 and 8 do.
        ''' </summary>
        <XmlIgnore()> NaoInformado = -1
        <XmlEnum("6")> VendaFinanciada = 6
        ''' <summary>
        ''' Value 8 follows 6 with no member for 7, so casting 7 yields an undefined TipoDeVenda.
        ''' </summary>
        <XmlEnum("8")> VendaDePermuta = 8

    End Enum

    <Serializable()>
    <GeneratedCode("System.Xml", "4.6.1067.0")>
    Public Enum Atividade
        <XmlEnum("0")> AtividadeImobiliaria = 0
        <XmlEnum("1")> PrestacaoDeServico = 1
        <XmlEnum("2")> AtivoImobilizado = 2
        <XmlEnum("3")> LocacaoDeEquipamentos = 3
    End Enum

    <Serializable()>
    <GeneratedCode("System.Xml", "4.6.1067.0")>
    Public Enum TipoDeReceitaAluguelShopping

        <XmlEnum("0")> ReceitaBruta = 0
        <XmlEnum("1")> ReceitaLiquida = 1

    End Enum
    
    <Serializable()>
    <GeneratedCode("System.Xml", "4.6.1067.0")>
    Public Enum OrigemCusta
        <XmlEnum("0")> Obra = 0
        <XmlEnum("1")> Administracao = 1
        ''' <summary>
        ''' Nenhum shares 0 with Obra, so at runtime they are one value. A test for Nenhum is also
        ''' true for Obra, and ToString or Enum.GetName may return either name. XmlIgnore keeps
        ''' Nenhum out of the XML mapping, so 0 is written only as Obra's "0".
        ''' </summary>
        <XmlIgnore()> Nenhum = 0
    End Enum

    <Serializable()>
    <GeneratedCode("System.Xml", "4.6.1067.0")>
    Public Enum TipoDeFianca
        <XmlEnum("0")> SemFianca = 0
        <XmlEnum("1")> Fiadores = 1
        <XmlEnum("2")> FiancaBancaria = 2
        <XmlEnum("3")> Caucao = 3
        <XmlEnum("4")> SegurofiancaLocaticia = 4
        <XmlEnum("5")> CartaFianca = 5
        <XmlEnum("6")> TituloDeCaptalizacao = 6
        <XmlEnum("7")> ImovelEmGarantia = 7
        ''' <summary>
        ''' Nenhuma equals SemFianca (both 0), so code testing for Nenhuma cannot tell the two
        ''' apart. The XML mapping keeps only SemFianca for 0.
        ''' </summary>
        <XmlIgnore()> Nenhuma = 0
    End Enum

    <Serializable()>
    <GeneratedCode("System.Xml", "4.6.1067.0")>
    Public Enum TipoDoValor

        <XmlEnum("0")> Percentual = 0
        <XmlEnum("1")> Fixo = 1

    End Enum

    ''' <summary>
    ''' Has no Serializable attribute, but XmlSerializer still applies these XmlEnum texts when it
    ''' handles the type.
    ''' </summary>
    Public Enum TipoDeComentario
        <XmlEnum("0")> ExternoPublico = 0
        <XmlEnum("1")> ExternoPrivado = 1
        <XmlEnum("2")> Interno = 2
        ''' <summary>
        ''' Same duplicate-zero pattern as OrigemCusta.Nenhum: equal to ExternoPublico and absent
        ''' from XML.
        ''' </summary>
        <XmlIgnore()> Nenhum = 0
    End Enum

    ''' <summary>
    ''' DescontoDinamico is 2 here, while TipoRecebimentoPontuacao.DescontoDinamico is 3. Comparing
    ''' the integers of the two types therefore does not match members by name.
    ''' </summary>
    Public Enum TipoDeCampanha
        DescontoNoRecebimento = 0
        DescontoTotalDaUltimaParcela = 1
        DescontoDinamico = 2
        DescontoAcumulativo = 3
    End Enum

    ''' <summary>
    ''' SemPlanejamento is 0, so an unassigned field reads as no planning.
    ''' </summary>
    Public Enum TipoDePlanejamento
        SemPlanejamento = 0
        Fisico = 1
        Financeiro = 2
    End Enum

    <Serializable()>
    <GeneratedCode("System.Xml", "4.6.1067.0")>
    Public Enum TipoDeSeguro
        <XmlEnum("0")> MIP = 0
        <XmlEnum("1")> DFI = 1
    End Enum

    Public Enum TipoImportacaoParcela
        Custas = 0
        Shopping = 1
        VendaRevenda = 2
    End Enum

    ''' <summary>
    ''' XmlEnum without Serializable, like SimNao. Nenhum duplicates EmDia at 0, so a default field
    ''' reads as both.
    ''' </summary>
    Public Enum TipoRecebimentoPontuacao
        <XmlEnum("0")> EmDia = 0
        <XmlEnum("1")> EmAtraso = 1
        <XmlEnum("2")> DescontoTotal = 2
        <XmlEnum("3")> DescontoDinamico = 3
        <XmlIgnore()> Nenhum = 0
    End Enum

#Region "Enumeradores de recebimento"

    ''' <summary>
    ''' No explicit values: TotalParcelas 0, ParteParcelas 1, TotalParcParteRes 2, TotalResiduo 3.
    ''' </summary>
    Public Enum TipoRecebimento

        TotalParcelas
        ParteParcelas
        TotalParcParteRes
        TotalResiduo

    End Enum

    ''' <summary>
    ''' SemFiltro is 0 and thus the default. Members 1 to 4 select only a kind of filter; the enum
    ''' itself holds no day or instalment count.
    ''' </summary>
    Public Enum TipoFiltroInadimplencia

        SemFiltro = 0
        AtrasoNouMaisDias = 1
        AtrasoNaNdias = 2
        MaiorParcelaAtrasadaDeNaNdias = 3
        NParcelasAtrasadas = 4

    End Enum

#End Region

    <Serializable()>
    <GeneratedCode("System.Xml", "4.6.1067.0")>
    Public Enum TipoDeContratoDeAluguelShopping

        <XmlEnum("0")> Normal = 0
        <XmlEnum("1")> Excecao = 1
        <XmlEnum("2")> CTO = 2

    End Enum

    <Serializable()>
    <GeneratedCode("System.Xml", "4.6.1067.0")>
    Public Enum BaseAluguelPercentual

        <XmlEnum("0")> AluguelMensalMinimo = 0
        <XmlEnum("1")> AluguelApurado = 1
        ''' <summary>
        ''' Normal shares 0 with AluguelMensalMinimo, so at runtime and in XML the two are the same
        ''' value.
        ''' </summary>
        <XmlIgnore()> Normal = 0

    End Enum
 
    <Serializable()>
    <GeneratedCode("System.Xml", "4.6.1067.0")>
    Public Enum StatusDaVenda
        <XmlEnum("0")> Normal = 0
        <XmlEnum("1")> Cancelada = 1
        <XmlEnum("2")> Alterada = 2
        <XmlEnum("3")> Quitada = 3
        <XmlEnum("4")> EmAcerto = 4
    End Enum

    ''' <summary>
    ''' The codes run 0 to 10, so Dacao's XML text is the two-character "10". Readers of the XML
    ''' cannot assume single-digit codes.
    ''' </summary>
    <Serializable()>
    <GeneratedCode("System.Xml", "4.6.1067.0")>
    Public Enum StatusDaPersonalizacao

        <XmlEnum("0")> Disponivel = 0
        <XmlEnum("1")> Vendida = 1
        <XmlEnum("2")> Reservado = 2
        <XmlEnum("3")> EmProposta = 3
        <XmlEnum("4")> Quitada = 4
        <XmlEnum("5")> Escriturada = 5
        <XmlEnum("6")> EmVenda = 6
        <XmlEnum("7")> Suspensa = 7
        <XmlEnum("8")> ForaDeVenda = 8
        <XmlEnum("9")> EmAcerto = 9
        <XmlEnum("10")> Dacao = 10

    End Enum

    Public Enum StatusProcessamentoCorrecaoFinanciamento
        Ativo = 0
        Excluido = 1
        Recebido = 2
        Todos = 3
    End Enum

    <Serializable()>
    <GeneratedCode("System.Xml", "4.6.1067.0")>
    Public Enum TipoDeAmortizacao
        <XmlEnum("0")> Gradiente = 0
        <XmlEnum("1")> Price = 1
        <XmlEnum("2")> SAC = 2
        <XmlEnum("3")> Simples = 3
        ''' <summary>
        ''' Nenhuma equals Gradiente (0), so a default field reads as both. Only Gradiente has XML
        ''' text for 0.
        ''' </summary>
        <XmlIgnore()> Nenhuma = 0
    End Enum

    <Serializable()>
    <GeneratedCode("System.Xml", "4.6.1067.0")>
    Public Enum ReferenciaDeAmortizacao
        <XmlEnum("0")> TipoBegin = 0
        <XmlEnum("1")> TipoEnd = 1
        ''' <summary>
        ''' Nenhum equals TipoBegin (0); XmlIgnore keeps only TipoBegin in the XML mapping.
        ''' </summary>
        <XmlIgnore()> Nenhum = 0
    End Enum

    ''' <summary>
    ''' Values are 6 and 12, not 0 and 1, so an integer cast to this type names a member only when
    ''' it is 6 or 12. A default field holds 0, which names neither.
    ''' </summary>
    Public Enum PeriodoReajuste
        Semestral = 6
        Anual = 12
    End Enum

    <Serializable()>
    <GeneratedCode("System.Xml", "4.6.1067.0")>
    Public Enum ReferenciaDoDiaLimite

        <XmlEnum("0")> QuantidadeDeDias = 0
        <XmlEnum("1")> DiaDoMes = 1

    End Enum

    ''' <summary>
    ''' Implicit numbering 0 to 14 in line order, from Principal 0 to DescontoCondicional 14.
    ''' Inserting or reordering lines shifts every later number.
    ''' </summary>
    Public Enum CapsModeloVenda

        Principal
        Juros
        Correcao
        Multa
        CorrecaoAtraso
        JurosAtraso
        Acrescimo
        Desconto
        DescontoAntecipacao
        TaxaBoleto
        DescontoCusta
        ProvisaoCurto
        ProvisaoLongo
        Repasse
        DescontoCondicional

    End Enum

    ''' <summary>
    ''' Explicit 0 to 5, with Pedido 0 as the default.
    ''' </summary>
    Public Enum OrigemCancelamentoPedido
        Pedido = 0
        RecebimentoDaParcela = 1
        Renegociacao = 2
        ExclusaoDeVenda = 3
        CessaoDireito = 4
        ExclusaoDaParcela = 5
    End Enum

    ''' <summary>
    ''' Implicit 0 to 13. The CanceladoPor members 4 to 8 follow OrigemCancelamentoPedido 1 to 5 in
    ''' the same order, offset by 3; for example, Renegociacao 2 matches CanceladoPorRenegociacao 5.
    ''' The LiberadoPor members 9 to 13 put ExclusaoDaParcela before CessaoDireito, so no single
    ''' offset covers them.
    ''' </summary>
    Public Enum StatusPedidoRecebimentoCartao
        EmAberto
        Recebido
        RecebidoParcial
        Cancelado
        CanceladoPorRecebimentoDaParcela
        CanceladoPorRenegociacao
        CanceladoPorExclusaoDeVenda
        CanceladoPorCessaoDireito
        CanceladoPorExclusaoDaParcela
        LiberadoPorRecebimento
        LiberadoPorRenegociacao
        LiberadoPorExclusaoDaVenda
        LiberadoPorExclusaoDaParcela
        LiberadoPorCessaoDireito
    End Enum

    Public Enum TipoRenegociacao
        RenegociacaoParcela
        RenegociacaoContrato
    End Enum
    
    ''' <summary>
    ''' Implicit 0 to 12, from CancelarVenda 0 to RenegociacaoParcela 12. New kinds appended at the
    ''' end keep existing numbers.
    ''' </summary>
    Public Enum TipoManutencao
        CancelarVenda
        RenegociarContrato
        CessaoDeDireito
        SimulacaoDeDistrato
        AlterarParametrosVenda
        AlterarJurosParcelasPrice
        AcertoFinal
        RenegociacaoPendente
        CessaoDireitoPendente
        RenegociacaoPendenteEmissaoBoleto
        RenegociacaoParcelaPendente
        RenegociacaoParcelaPendenteEmissaoBoleto
        RenegociacaoParcela
    End Enum

#Region "Constantes abas planilha excel"

    ''' <summary>
    ''' Sixteen implicit members numbered 0 to 15, from Vendas 0 to VendasFiancas 15. Each has a
    ''' matching column enum below named CamposAba plus the member name plus Excel.
    ''' </summary>
    Public Enum PlanilhasExcel
        Vendas
        ContasReceber
        ItensVenda
        PlanoIndexador
        VendaClientes
        Recebidas
        Recebimentos
        Comentarios
        ControleComissao
        VendasSeguro
        VendaImposto
        DescontoCondicionalVinculado
        DescontoCustas
        VendaDescontoImposto
        VendasVinculo
        VendasFiancas
    End Enum

    ''' <summary>
    ''' Column positions start at 1, not 0. The first 90 members have explicit numbers and the last
    ''' 16 follow implicitly.
    ''' </summary>
    Public Enum CamposAbaVendasExcel

        Empresa_Ven = 1
        Obra_Ven = 2
        Num_Ven = 3
        TipoVenda_Ven = 4
        Vendedor_Ven = 5
        Cliente_Ven = 6
        Data_Ven = 7
        Acrescimo_Ven = 8
        Desconto_Ven = 9
        ValProvisaoCurto_Ven = 10
        ValProvisaoLongo_Ven = 11
        Status_Ven = 12
        DiaRepasse_Ven = 13
        JurContrato_Ven = 14
        AntecipaJurosLinear_Ven = 15
        PlanoIndexador_Ven = 16
        CorrecaoProRata_Ven = 17
        CorrecaoCrescente_Ven = 18
        ReajusteAnual_Ven = 19
        GerarResiduo_Ven = 20
        DataBaseResiduo_Ven = 21
        AntecipaCorrecao_Ven = 22
        RetroagirIdx_Ven = 23
        ZerarCorrecaoNegativa_Ven = 24
        PeriodoMesReajuste_Ven = 25
        CarenciaAtraso_Ven = 26
        CarenciaAtrasoCorrecao_Ven = 27
        CorrecaoAtr_Ven = 28
        CobrarJurosRecPosChave_Ven = 29
        CobrarTaxaBol_Ven = 30
        MultaFracionada_Ven = 31
        JuroAtrasoMensal_Ven = 32
        Juros_Ven = 33
        Multa_Ven = 34
        DataIniContrato_Ven = 35
        DataFimContrato_Ven = 36
        SPEDPisCofins_Ven = 37
        CorrecaoAtrasoPerson_Ven = 38
        ContratoCEF_Ven = 39
        DataCancel_Ven = 40
        CpfCnpjVendedor_Ven = 41
        TipoPesVendedor_Ven = 42
        JurosAnual_Ven = 43
        PeriodoMesJuros_Ven = 44
        User_Ven = 45
        ValPrestServico_Ven = 46
        AnteciparCorrecaoProxPer_Ven = 47
        CodAtividade_Vsh = 48
        ContratoCto_Vsh = 49
        BaseAluguelPercentual_Vsh = 50
        Area_Vsh = 51
        Frente_Vsh = 52
        Profundidade_Vsh = 53
        NumLocal_Vsh = 54
        AluguelPercent_Vsh = 55
        TipoReceitaInformada_Vsh = 56
        ValBaseFPP_vsh = 57
        ValPercenFPP_vsh = 58
        ValorTot_Ven = 59
        IntExt_Ven = 60
        StatusEscritura_Ven = 61
        StatusCobranca_Ven = 62
        DataCessao_Ven = 63
        CodDvg_Ven = 64
        NumFin_Ven = 65
        DataCad_Ven = 66
        TipoFianca_Ven = 67
        Txt1Fianca_Ven = 68
        Txt2Fianca_Ven = 69
        Txt3Fianca_Ven = 70
        DataFianca_Ven = 71
        ValFianca_Ven = 72
        NomeSegIncendio_Ven = 73
        ApoliceSegIncendio_Ven = 74
        ValSegIncendio_Ven = 75
        DataVencSegIncendio_Ven = 76
        HistLanc_Ven = 77
        HistLancRec_Ven = 78
        HistLancJurosCorrecao_Ven = 79
        Atividade_Ven = 80
        ValProvisaoCurtoBaixa_Ven = 81
        ValProvisaoLongoBaixa_Ven = 82
        ValProvisaoCurtoCessao_Ven = 83
        HistLancBaixaProvisao_Ven = 84
        ValDescontoImposto_Ven = 85
        ValProvisaoLongoCessao_Ven = 86
        CapProvisaoCurtoBaixa_Ven = 87
        CapProvisaoLongoBaixa_Ven = 88
        CapProvisaoCurto_Ven = 89
        CapProvisaoLongo_Ven = 90
        ''' <summary>
        ''' Has no explicit value, so it continues from CapProvisaoLongo_Ven (90) as 91. Inserting a
        ''' member anywhere from here down renumbers all below it.
        ''' </summary>
        CodigoUltimaManutencao
        Ret_ven
        NumRet_ven
        NumCsf_ven
        UtilizarDescUltimaParc_ven
        DataAssinatura_vfi
        ValorFinanciado_vfi
        ValorPreFinanciamento_vfi
        TipoContrato_vcr
        TipoAmortizacao_vcr
        IndicePreObra_vcr
        IndicePosObra_vcr
        JurosAnual_vcr
        AplicacaoJuros_vcr
        DataAssinaturaCessao_vhist
        NumNovaVend_vhist
        
        ''' <summary>
        ''' 106 is the last column: 90 explicit plus 16 implicit, ending at NumNovaVend_vhist.
        ''' TotalColunas shares that value and is set by hand, so adding a column means raising it
        ''' too.
        ''' </summary>
        TotalColunas = 106
    End Enum

    Public Enum CamposAbaContasReceberExcel
        Empresa_Prc = 1
        Obra_Prc = 2
        NumVend_Prc = 3
        NumParc_Prc = 4
        NumParcGer_Prc = 5
        Tipo_Prc = 6
        Data_Prc = 7
        Valor_Prc = 8
        ComoParc_Prc = 9
        JurosParc_Prc = 10
        AmortParc_Prc = 11
        BegEndParc_Prc = 12
        DtIdxParc_Prc = 13
        DtJurParc_Prc = 14
        DtParc_Prc = 15
        TotParcGrupo_Prc = 16
        TotParc_Prc = 17
        GrupoIdx_Prc = 18
        DtJurosComJuros_Prc = 19
        IdxReaj_Prc = 20
        NumPcb_Prc = 21
        ValorResiduo_Prc = 22
        DataSegJuros_Prc = 23
        PorcSegJuros_Prc = 24
        CobrarCorrecao_Prc = 25
        CobrarImposto_Prc = 26
        CobrarJurosAtr_Prc = 27
        CobrarMulta_Prc = 28
        Obs_Prc = 29
        OrigemCusta_Prc = 30
        NumCtp_Prc = 31
        CobrarTxAdm_Prc = 32
        RepassarLocador_Prc = 33
        CarenciaAtraso_Prc = 34
        CarenciaAtrasoCorrecao_Prc = 35
        CobrarJurosProRata_Prc = 36
        TipoSeguro_Prc = 37
        CobrarJurosProRataPrimeiroMes_Prc = 38
        Origem_Prc = 39
        ValorTaxaBol_Prc = 40
        DataPror_Prc = 41
        ValDescontoImposto_Prc = 42
        ValDescontoCusta_Prc = 43
        Cap_Prc = 44
        CapAcrescimo_Prc = 45
        CapCorrecao_Prc = 46
        CapCorrecaoAtr_Prc = 47
        CapDesconto_Prc = 48
        CapDescontoAntec_Prc = 49
        CapDescontoCondicional_Prc = 50
        CapDescontoCusta_Prc = 51
        CapJuros_Prc = 52
        CapJurosAtr_Prc = 53
        CapMulta_Prc = 54
        CapRepasse_Prc = 55
        CapTaxaBol_Prc = 56
        DataIniPeriodoAluguel_prc = 57
        NumMdrPreferencial_prc = 58

        ''' <summary>
        ''' Equals NumMdrPreferencial_prc (58), the last explicit column, so the two names are the
        ''' same value.
        ''' </summary>
        TotalColunas = 58
    End Enum

    Public Enum CamposAbaItensVendaExcel

        Empresa_Itv = 1

        Obra_Itv = 2

        NumVend_Itv = 3

        Produto_Itv = 4

        CodPerson_Itv = 5

        PrecoProc_Itv = 6

        Qtde_Itv = 7

        ValComissaoDir_Itv = 8

        PorcentComissao_Itv = 9
        
        UnicoItemDimob_itv = 10

        ''' <summary>
        ''' Shares 10 with UnicoItemDimob_itv, the last column.
        ''' </summary>
        TotalColunas = 10

    End Enum

    Public Enum CamposAbaPlanoIndexadorExcel

        Empresa_Pidx = 1

        ObraVen_Pidx = 2

        NumVen_Pidx = 3

        Data_Pidx = 4

        IdxReaj_Pidx = 5

        GrupoIdx_Pidx = 6

        ''' <summary>
        ''' Shares 6 with GrupoIdx_Pidx.
        ''' </summary>
        TotalColunas = 6

    End Enum

    Public Enum CamposAbaVendaClientesExcel

        Empresa_CVen = 1

        Obra_CVen = 2

        Num_CVen = 3

        Cliente_CVen = 4

        Tipo_CVen = 5

        PorcTitular_CVen = 6

        EmiteBoleto_CVen = 7

        CpfCnpjCliente_CVen = 8

        TipoPesCliente_CVen = 9

        ''' <summary>
        ''' Shares 9 with TipoPesCliente_CVen.
        ''' </summary>
        TotalColunas = 9

    End Enum

    Public Enum CamposAbaRecebidasExcel
        Empresa_Rec = 1

        Obra_Rec = 2

        NumVend_Rec = 3

        NumParc_Rec = 4

        NumParcGer_Rec = 5

        Tipo_Rec = 6

        Data_Rec = 7

        Valor_Rec = 8

        VlJurosParc_Rec = 9

        VlCorrecao_Rec = 10

        VlMulta_Rec = 11

        VlCorrecaoAtr_Rec = 12

        VlJuros_Rec = 13

        VlDesconto_Rec = 14

        VlAcres_Rec = 15

        DataVenci_Rec = 16

        JurosParc_Rec = 17

        ComoParc_Rec = 18

        IdxReaj_Rec = 19

        AmortParc_Rec = 20

        BegEndParc_Rec = 21

        DtIdxParc_Rec = 22

        DtJurParc_Rec = 23

        TotParcGrupo_Rec = 24

        TotParc_Rec = 25

        DtParc_Rec = 26

        GrupoIdx_Rec = 27

        DtJurosComJuros_Rec = 28

        DtCalReaj_Rec = 29

        NumPcb_Rec = 30

        ValorResiduo_Rec = 31

        DataSegJuros_Rec = 32

        PorcSegJuros_Rec = 33

        CobrarCorrecao_Rec = 34

        CobrarImposto_Rec = 35

        CobrarJurosAtr_Rec = 36

        CobrarMulta_Rec = 37

        CobrarTxAdm_Rec = 38

        NumCtp_Rec = 39

        Obs_Rec = 40

        OrigemCusta_Rec = 41

        RepassarLocador_Rec = 42

        CarenciaAtraso_Rec = 43

        CarenciaAtrasoCorrecao_Rec = 44

        CobrarJurosProRata_Rec = 45

        TipoSeguro_Rec = 46

        CobrarJurosProRataPrimeiroMes_Rec = 47

        ValDescontoCondicional_Rec = 48

        ValDescontoCondicionalConf_Rec = 49

        User_Rec = 50
        
        UserDesc_Rec = 51

        Cap_Rec = 52

        CapAcrescimo_Rec = 53

        CapCorrecao_Rec = 54

        CapCorrecaoAtr_Rec = 55

        CapDesconto_Rec = 56

        CapDescontoAntec_Rec = 57

        CapDescontoCondicional_Rec = 58

        CapDescontoCusta_Rec = 59

        CapJuros_Rec = 60

        CapJurosAtr_Rec = 61

        CapMulta_Rec = 62

        CapRepasse_Rec = 63

        CapTaxaBol_Rec = 64

        ValDescontoCustaConf_Rec = 65

        ValDescontoCusta_Rec = 66

        ValDescontoImpostoConf_Rec = 67

        ValDescontoImposto_Rec = 68
        
        VlAcresConf_Rec = 69

        VlCorrecaoAtrConf_Rec = 70

        VlCorrecaoConf_Rec = 71

        ValorConf_Rec = 72

        VlCorrecaoEmbConf_Rec = 73

        VlCorrecaoEmb_Rec = 74

        VlDescontoConf_Rec = 75

        VlJurosConf_Rec = 76

        VlJurosParcConf_Rec = 77

        VlJurosParcEmbConf_Rec = 78

        VlJurosParcEmb_Rec = 79

        VlMultaConf_Rec = 80
        
        OrigParc_Rec = 81
        
        DataIniPeriodoAluguel_rec = 82
        
        ''' <summary>
        ''' Columns 83 and 84 carry the _rpd suffix but continue the same 1-based sequence as the
        ''' _Rec columns.
        ''' </summary>
        GrupoDesconto_rpd = 83

        Recebimento_rpd = 84

        NumMdrPreferencial_rec = 85

        ''' <summary>
        ''' Equals NumMdrPreferencial_rec (85), the last column.
        ''' </summary>
        TotalColunas = 85

    End Enum

    Public Enum CamposAbaVendasSeguroExcel

        Empresa_Vseg = 1

        Obra_Vseg = 2

        NumVend_Vseg = 3

        Tipo_Vseg = 4

        PorTaxa_Vseg = 5

        Valor_Vseg = 6

        Cap_Vseg = 7

        UsrCad_Vseg = 8

        DataCad_Vseg = 9

        TotalColunas = 9

    End Enum

    ''' <summary>
    ''' Columns 1 to 3 are the Link keys and 4 to 6 the plain keys, both in Empresa, Obra, NumVend
    ''' order.
    ''' </summary>
    Public Enum CamposAbaVendasVinculoExcel

        EmpresaLink_Vvc = 1

        ObraLink_Vvc = 2

        NumVendLink_Vvc = 3

        Empresa_Vvc = 4

        Obra_Vvc = 5

        NumVend_Vvc = 6

        UsrCad_Vvc = 7

        DataCad_Vvc = 8

        TotalColunas = 8

    End Enum

    Public Enum CamposAbaRecebimentosExcel

        Empresa_Rpd = 1

        Obra_Rpd = 2

        NumVend_Rpd = 3

        NumParc_Rpd = 4

        NumParcGer_Rpd = 5

        Tipo_Rpd = 6

        TipoRpg_Rpd = 7

        PercentValor_Rpd = 8

        ProrrogaChq_Rpd = 9

        DescTit_Rpd = 10

        BancoDep_Rpd = 11

        AgenciaDep_Rpd = 12

        ContaDep_Rpd = 13

        DataDep_Rpd = 14

        Conciliado_Rpd = 15

        DataConciliacao_Rpd = 16

        Cheque_Rpd = 17

        BancoChq_Rpd = 18

        AgenciaChq_Rpd = 19

        ContaChq_Rpd = 20

        DataCad_Rpd = 21

        UserResp_Rpd = 22

        User_Rpd = 23

        DataDev_Rpd = 24

        PercentPrinc_Rpd = 25

        PercentCorr_Rpd = 26

        PercentCorrEmb_Rpd = 27

        PercentCorrAtr_Rpd = 28

        PercentJurComp_Rpd = 29

        PercentJurCompEmb_Rpd = 30

        PercentJurAtr_Rpd = 31

        PercentMultaAtr_Rpd = 32

        PercentAcres_Rpd = 33

        PercentDesc_Rpd = 34

        PercentDescAntec_Rpd = 35

        PercentDescontoCusta_Rpd = 36

        PercentDescontoImposto_Rpd = 37

        PercentDescontoCondicional_rpd = 38

        PercentTaxaBol_Rpd = 39
        
        HistLancRec_Rpd = 40
        
        NumTerminal_Rpd = 41

        NSU_Rpd = 42

        CodAutorizacao_Rpd = 43

        ValorTaxaCartao_Rpd = 44

        Modalidade_Rpd = 45

        TotalParcelas_Rpd = 46

        NumResumoVenda_Rpd = 47

        DataEs_Rpd = 48

        UsuarioEs_Rpd = 49

        ValorEs_Rpd = 50

        NaturezaEs_Rpd = 51

        CapEs_Rpd = 52

        MesPlEs_Rpd = 53

        NumDocEs_Rpd = 54

        HistLancEs_Rpd = 55

        DataCadEs_Rpd = 56

        NumMdr_Rpd = 57

        ''' <summary>
        ''' Equals NumMdr_Rpd (57), the last column.
        ''' </summary>
        TotalColunas = 57
    End Enum

    ''' <summary>
    ''' Names carry no suffix, unlike the other column enums, but numbering still starts at 1.
    ''' TotalColunas 6 equals DataHoraCadastro.
    ''' </summary>
    Public Enum CamposAbaComentariosExcel
        Empresa = 1
        Obra = 2
        NumeroVenda = 3
        Comentario = 4
        Usuario = 5
        DataHoraCadastro = 6
        TotalColunas = 6
    End Enum

    Public Enum CamposAbaControleComissaoExcel
        Empresa_Ctrc = 1
        Obra_Ctrc = 2
        NumVend_Ctrc = 3
        CodPes_Ctrc = 4
        CodCargo_Ctrc = 5
        ValComissao_Ctrc = 6
        DataPgto_Ctrc = 7
        PorcentVenda_Ctrc = 8
        Status_Ctrc = 9
        GerarProcesso_Ctrc = 10
        DataLiberacao_Ctrc = 11
        UsrPagou_Ctrc = 12
        UsrCancelou_Ctrc = 13
        DataCancelou_Ctrc = 14
        Obs_Ctrc = 15
        DataAcrescimo_Ctrc = 16
        UsrAcrescimo_Ctrc = 17
        ValAcrescimo_Ctrc = 18
        DataDesconto_Ctrc = 19
        UsrDesconto_Ctrc = 20
        ValDesconto_Ctrc = 21
        PgtoDireto_Ctrc = 22
        TipoLanc_Ctrc = 23
        CpfCnpjVendedor_Ctrc = 24
        TipoPesVendedor_Ctrc = 25
        UsrLiberacao_Ctrc = 26
        EmpresaBanco_Ctrc = 27
        NumeroBanco_Ctrc = 28
        ContaBanco_Ctrc = 29
        DataPrevPgto_Ctrc = 30
        ''' <summary>
        ''' Columns 31 to 34 switch suffix to _ctrc and _ctc but continue the sequence. TotalColunas
        ''' 34 equals StatusEscritura_ctc.
        ''' </summary>
        NumParc_ctrc = 31
        NumParcGer_ctc = 32
        TipoPar_ctc = 33
        StatusEscritura_ctc = 34
        TotalColunas = 34
    End Enum

    Public Enum CamposAbaVendaDescontoImpostoExcel
        Empresa_Vdi = 1
        Obra_Vdi = 2
        NumVend_Vdi = 3
        NumParc_Vdi = 4
        NumParcGer_Vdi = 5
        TipoParc_Vdi = 6
        TipoImposto_Vdi = 7
        CAP_Vdi = 8
        ValBase_Vdi = 9
        PorcImposto_Vdi = 10
        HistLanc_Vdi = 11
        ''' <summary>
        ''' Equals HistLanc_Vdi (11), the last column.
        ''' </summary>
        TotalColunas = 11
    End Enum

    Public Enum CamposAbaDescontoCondicionalVinculadoExcel
        ''' <summary>
        ''' Written without spaces around =, which VB ignores. Values 1 to 12 behave like the other
        ''' column enums.
        ''' </summary>
        Empresa_Dcv=1
        Obra_Dcv=2
        NumVend_Dcv=3
        NumParc_Dcv=4
        NumParcGer_Dcv=5
        Tipo_Dcv=6
        TipoValor_Dcv=7
        Valor_Dcv=8
        ReferenciaDataLimite_Dcv=9
        Dia_Dcv=10
        UsrCad_Dcv=11
        DataCad_Dcv=12
        TotalColunas=12
    End Enum

    Public Enum CamposAbaDescontoCustasExcel
        Empresa_Dct=1
        Obra_Dct=2
        NumVend_Dct=3
        NumParc_Dct=4
        NumParcGer_Dct=5
        Tipo_Dct=6
        Num_Dct=7
        ValCustas_Dct=8
        UsrCad_Dct=9
        DataCad_Dct=10
        NumCtp_Dct=11
        CobrarTxAdm_Dct=12
        RepassarLocador_Dct=13
        CobrarCPMF_Dct=14
        Obs_Dct=15
        CapRepasse_Dct=16
        ''' <summary>
        ''' Equals CapRepasse_Dct (16), the last column.
        ''' </summary>
        TotalColunas=16
    End Enum

    Public Enum CamposAbaVendaImpostoExcel
        Empresa_Vimp = 1
        Obra_Vimp = 2
        NumVend_Vimp = 3
        CodDescCon_Vimp = 4
        CAP_Vimp = 5
        ValBase_Vimp = 6
        PorcImposto_Vimp = 7
        HistLanc_Vimp = 8
        TotalColunas = 8
    End Enum

    Public Enum CamposAbaVendasFiancasExcel
        Empresa_vf = 1
        Obra_vf = 2
        NumVen_vf = 3
        TipoFianca_vf = 4
        Txt1Fianca_vf = 5
        Txt2Fianca_vf = 6
        Txt3Fianca_vf = 7
        DataFianca_vf = 8
        ValFianca_vf = 9
    
        ''' <summary>
        ''' Equals ValFianca_vf (9), the last column.
        ''' </summary>
        TotalColunas = 9
    End Enum

    ''' <summary>
    ''' Columns 1 to 6 follow the Empresa, Obra, NumVend, NumParc, NumParcGer, Tipo order shared by
    ''' the ContasReceber, Recebidas, Recebimentos, VendaDescontoImposto,
    ''' DescontoCondicionalVinculado and DescontoCustas column enums.
    ''' </summary>
    Public Enum CamposAbaProrrogacoesExcel
        Empresa_ProR = 1
        Obra_ProR = 2
        NumVend_ProR = 3
        NumParc_ProR = 4
        NumParcGer_ProR = 5
        Tipo_ProR = 6
        Chave_ProR = 7
        TipoPror_ProR = 8
        NumProrrog_ProR = 9
        Data_ProR = 10
        Usuario_ProR = 11
        TotalColunas = 11
    End Enum

#End Region

#Region "Campos de calculo de parcelas"

    ''' <summary>
    ''' Zero-based, unlike the column enums: 69 members valued 0 to 68. A default field therefore
    ''' reads as AmortParc_Prc.
    ''' </summary>
    Public Enum DadosCalculaValorParcela

        AmortParc_Prc = 0

        AniversarioContr_Ven = 1

        AntecipaCorrecao_Ven = 2

        AntecipaJurosLinear_ven = 3

        AntProrr_tv = 4

        BegEndParc_Prc = 5

        CarenciaAtraso_prc = 6

        CarenciaAtraso_Ven = 7

        CarenciaAtrasoCorrecao_prc = 8

        CarenciaAtrasoCorrecao_Ven = 9

        CobrarCorrecao_prc = 10

        CobrarJurosAtr_prc = 11

        CobrarJurosProRata_prc = 12

        CobrarJurosRecPosChave_Ven = 13

        CobrarMulta_prc = 14

        Cod_tv = 15

        CorrecaoAtr_Ven = 16

        CorrecaoAtrasoPerson_ven = 17

        CorrecaoCrescente_ven = 18

        CorrecaoProRata_Ven = 19

        Data_Prc = 20

        DataBaseResiduo_Ven = 21

        DataSegJuros_prc = 22

        dia_tv = 23

        DtIdxParc_Prc = 24

        DtJurosComJuros_prc = 25

        DtJurParc_Prc = 26

        DtParc_Prc = 27

        Empresa_Ven = 28

        freq_tv = 29

        GerarResiduo_Ven = 30

        GrupoIdx_Prc = 31

        IdxReaj_Prc = 32

        inicio_tv = 33

        Interv_tv = 34

        JurContrato_Ven = 35

        Juros_Ven = 36

        JurosAnual_ven = 37

        JurosParc_Prc = 38

        Multa_Ven = 39

        MultaFracionada_Ven = 40

        Obra_Ven = 41

        PeriodoMesJuros_ven = 42

        PeriodoMesReajuste_ven = 43

        PorcSegJuros_prc = 44

        ReajusteAnual_Ven = 45

        RetroagirIdx_Ven = 46

        Tipo_idx = 47

        Tipo_Prc = 48

        TipoCont_tv = 49

        TipoInt_tv = 50

        TotParc_Prc = 51

        util_tv = 52

        ValDescontoCusta_Prc = 53

        ValDescontoImposto_Prc = 54

        ValidaFeriado_Obr = 55

        Valor_Prc = 56

        ValorResiduo_Prc = 57

        ValorTaxaBol_Prc = 58

        ZerarCorrecaoNegativa_ven = 59

        ''' <summary>
        ''' Starts the run 60 to 68 placed after ZerarCorrecaoNegativa_ven (59). New members go
        ''' after NumHistorico_ven (68) so existing numbers stay as they are.
        ''' </summary>
        Num_ven = 60

        Data_Rec = 61

        NumParc_Rec = 62

        NumParcGer_Rec = 63

        Tipo_Rec = 64

        JuroAtrasoMensal_ven = 65

        CobrarJurosProRataPrimeiroMes_prc = 66

        AnteciparCorrecaoProxPer_Ven = 67

        NumHistorico_ven = 68

    End Enum

    ''' <summary>
    ''' Explicit values 0 to 5, so these members can be reordered without changing their numbers.
    ''' </summary>
    Public Enum TipoValorJurosPredatado
        DescontarValorJurCalc = 0
        InserirAcrescimo = 1
        GerarNovaParcela = 2
        Principal = 3
        Total = 4
        ''' <summary>
        ''' The identifier contains ç. VB accepts it, but callers must use the exact spelling.
        ''' </summary>
        PrincipalCorreçao = 5
    End Enum

    ''' <summary>
    ''' TipoDesconto_cd of the scoring campaigns: 1 counts on-time instalments towards one total
    ''' discount, 2 is the dynamic (successive) discount.
    ''' </summary>
    Public Enum TipoDescontoTotalOuSucessivo
        ''' <summary>
        ''' Starting at 1 leaves 0, the default of an unassigned field, matching neither member.
        ''' </summary>
        Total = 1
        Sucessivo = 2
    End Enum

#End Region


End Class

End Namespace
