' Query request combining identifiers, two text filters, a Boolean flag, a date and two enum
' options; no validator is attached, so each omitted field keeps its type's default.
Imports UAU.Cobranca.Enumeradores
Imports UAU.Cobranca.Regras

Namespace UAUApi.Models.Espelho
    Public Class ConsultarPersonalizacoesComPrecosRequest
        Public Property usuario As String
        Public Property empresa As Short
        Public Property num_produto As Integer
        Public Property cod_obra As String
        Public Property num_personalizacao As Integer
        Public Property consultarapenasnao_vendidos As Boolean
        ''' <summary>
        ''' An omitted enum becomes 0, whether or not 0 is a named member.
        ''' </summary>
        Public Property tipo_contrato As EnumTipoContratoUnidade
        Public Property datatabela_preco As Date
        Public Property campos_person As String
        Public Property status_person As String
        Public Property num_espelho As Integer
        Public Property tipocontrato_grafico As EnumFiltroGraficoTipoContrato
    End Class
End Namespace
