' Plain request classes that only carry input values and hold no logic of their own. Validation is
' declared on them in two ways: some classes point a FluentValidation Validator attribute at a
' separate validator type that holds the rules, and some members carry DataAnnotations attributes.
' Members with no attribute accept whatever a caller supplies, or their type default when it is
' left out.
Imports Newtonsoft.Json
Imports UAU.ContratosVendas.AppServices

Imports System.Collections.Generic
Imports System.Security
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Venda

    ''' <summary>
    ''' The rules for this request are declared in CapParcelaCustaRequestValidation, not in a class
    ''' named after this one.
    ''' </summary>
    <Validator(GetType(CapParcelaCustaRequestValidation))>
    Public Class CapImportacaoCustasRequest
        ''' <summary>
        ''' The amounts are held as String, so any numeric parsing or format check falls to the code
        ''' that reads them. Nothing here converts them.
        ''' </summary>
        Public Property CapPrincipal As String
        Public Property CapAcrescimo As String
        Public Property CapCorrecao As String
        Public Property CapCorrecaoAtraso As String
        Public Property CapDesconto As String
        Public Property CapDescontoAntecipacao As String
        Public Property CapDescontoCondicional As String
        Public Property CapDescontoCusta As String
        Public Property CapJuros As String
        Public Property CapJurosAtraso As String
        Public Property CapMulta As String
        Public Property CapRepasse As String
        Public Property CapTaxaBoleto As String
    End Class

    <Validator(GetType(ConsultarUnidadesCompradasPorCPFRequestValidation))>
    Public Class ConsultarUnidadesCompradasPorCPFRequest
        ''' <summary>
        ''' Kept as text, so leading zeros and any punctuation survive unchanged. This class applies
        ''' no format check of its own.
        ''' </summary>
        Public Property CpfCnpj As String
    End Class

    Public Class ConsultarParcelasDaVendaRequest
        ''' <summary>
        ''' A non-nullable value type is never null, so when the field is left out the request still
        ''' carries 0, False or DateTime.MinValue rather than failing here.
        ''' </summary>
        <Required>
        Public Property empresa As Integer
        ''' <summary>
        ''' On a String, Required rejects null and, by default, also an empty or whitespace-only
        ''' value.
        ''' </summary>
        <Required>
        Public Property obra As String
        <Required>
        Public Property num_venda As Integer
        <Required>
        Public Property data_calculo As DateTime
        <Required>
        Public Property boleto_antecipado As Boolean
        ''' <summary>
        ''' DefaultValue does not assign anything. It only informs serializers and designers. False
        ''' is already the Boolean default when the field is omitted.
        ''' </summary>
        <DefaultValue(False)>
        Public Property somenteParcelasAptasBoleto As Boolean
    End Class

    Public Class ConsultarEmpreendimentosClienteRequest
        ''' <summary>
        ''' Nothing marks this as required, so an omitted value arrives as 0.
        ''' </summary>
        Public Property codigo_usuario As Integer
    End Class

    Public Class BuscarConfigDescontoPorAntecipacaoEmpresaRequest
        Public Property empresa As Integer
    End Class

    Public Class CalcularDescontoPorAntecipacaoRequest
        ''' <summary>
        ''' Double holds binary fractions, so a decimal amount such as 0.1 is stored as the nearest
        ''' binary value.
        ''' </summary>
        Public Property valor As Double
        ''' <summary>
        ''' Nothing here enforces an order between the three dates.
        ''' </summary>
        Public Property datainicio_juros As DateTime
        Public Property data_vencimento As DateTime
        Public Property data_desconto As DateTime
        ''' <summary>
        ''' An enum property can hold any value of its underlying integer type, not only the
        ''' declared members.
        ''' </summary>
        Public Property tipo_des As TipoDescontoParcela
        Public Property porc_des As Double
        Public Property habite_se_des As Boolean
        Public Property obra As String
        Public Property empresa As Integer
    End Class

    <Validator(GetType(ConsultarHistoricosRequestValidation))>
    Public Class ConsultarHistoricosRequest
        ''' <summary>
        ''' No initializer is given, so a new instance holds Nothing here until something assigns a
        ''' list.
        ''' </summary>
        Public Property Vendas As List(Of VendasComManutencao)
        ''' <summary>
        ''' Either bound may be null. Null stays distinct from DateTime.MinValue.
        ''' </summary>
        Public Property DataInicio As DateTime?
        Public Property DataFim As DateTime?
        Public Property TipoManutencao As String
    End Class

    ''' <summary>
    ''' The FluentValidation rules for this request are declared in the named validator class, on
    ''' top of the Required checks.
    ''' </summary>
    <Validator(GetType(GerarBoletoBancarioRequestValidation))>
    Public Class GerarBoletoBancarioRequest
        ''' <summary>
        ''' Required on a list only rejects null. An empty list passes this check.
        ''' </summary>
        <Required>
        Public Property parcelas As List(Of ParcelasBoleto)
        <Required>
        Public Property data_calculo As DateTime

        ''' <summary>
        ''' These flags carry no attribute, so each one is False when the caller leaves it out.
        ''' </summary>
        Public Property antecipar As Boolean

        Public Property reajustar As Boolean

        Public Property excluirboleto_expirado As Boolean

        ''' <summary>
        ''' Like any enum member, an omitted value arrives as the zero value of the underlying type.
        ''' </summary>
        Public Property formaarquivo_cobranca As TipoCobrancaBancaria

        Public Property boletosacado_detalhado As Boolean

        Public Property carnetres_vias As Boolean

        Public Property naovalidardados_pendentes As Boolean

        Public Property acrescentar_residuo As Boolean

        Public Property usarpadraoboleto_avulso As Boolean

        Public Property agrupar_parcelas As Boolean

        Public Property formaagruparpor_vendas As Boolean

        ''' <summary>
        ''' The nullable members let null mean "not supplied", which stays distinct from 0 or False.
        ''' </summary>
        Public Property ValorBoleto As Double?

        ''' <summary>
        ''' Null here means no pattern was supplied, which keeps it apart from a pattern numbered 0.
        ''' </summary>
        Public Property PadraoCobranca As Integer?

        Public Property ExcluirBoletosExistentes As Boolean?

        Public Property ReaproveitarBoleto As Boolean?

        Public Property ValorTaxaBoleto As Double?

    End Class

    Public Class VerificaClienteInadimplenteRequest
        ''' <summary>
        ''' No member of this class has an attribute, so nothing here rejects an omitted field.
        ''' </summary>
        Public Property empresa As Integer
        Public Property obra As String
        Public Property venda As Integer
        Public Property codigo_cliente As Integer
    End Class

    Public Class AlterarDataProrrogacaoRequest
        ''' <summary>
        ''' Required only checks that the object is present. It says nothing about the members
        ''' inside it.
        ''' </summary>
        <Required>
        Public Property dados_prorrogacao As DadosProrrogacao

    End Class

    Public Class ConsultarDescontoAntecipacaoParcelaRequest
        <Required>
        Public Property empresa As Integer
        <Required>
        Public Property obra As String
        <Required>
        Public Property num_venda As Integer
        ''' <summary>
        ''' From here on the members carry no attribute and fall back to type defaults when omitted.
        ''' </summary>
        Public Property num_parc As Integer
        Public Property numparc_ger As Integer
        Public Property tipo_parc As String
        Public Property data_calculo As DateTime
        Public Property valor_parcela As Double
        Public Property data_vencimento As DateTime
        Public Property data_prorrogacao As DateTime
        Public Property totalparcelas_sel As Integer
        Public Property antecipado As Boolean
        Public Property totalpara_quitacao As Integer

    End Class


    <Validator(GetType(ImportacaoDeVendaRequestValidation))>
    Public Class ImportacaoDeVendaRequest
        ''' <summary>
        ''' Required checks only that the text is non-empty. Nothing in this class checks that it
        ''' parses as XML.
        ''' </summary>
        <Required>
        Public Property xml_vendas As String
        <Required>
        Public Property alterarnumerodas_vendas As Boolean
    End Class

    Public Class BuscaParcRenegWebRequest
        ''' <summary>
        ''' Short limits the company code to the range -32768 to 32767, whereas the other requests
        ''' declare empresa as Integer.
        ''' </summary>
        <Required>
        Public Property empresa As Short
        <Required>
        Public Property obra As String
        <Required>
        Public Property num_ven As Integer
        <Required>
        Public Property exibirparcenv_cob As Boolean
        <Required>
        Public Property somenteparc_atraso As Boolean
        <Required>
        Public Property parcelasenviadas_banco As Boolean
    End Class

End Namespace
