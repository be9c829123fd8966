' Defines RevisaoGeral records and their ItensRevisaoGeral items, plus the request payloads used
' to query, save and delete them. Both record types are flat property bags.
' GravarItensRevisaoGeralRequest links a list of items to one codigo_revisao. The query requests
' choose their mode through ConsultarPor and ConsultarItensRevisaoPor, which come from the
' contract app services.
Imports UAU.ContratosVendas.AppServices

Namespace UAUApi.Models.RevisaoGeral
Public Class ItensRevisaoGeral
    Public Property Codigo_ItemRevGer As Integer
    Public Property CodRevGer_ItemRevGer As Integer
    Public Property CodIns_ItemRevGer As String
    Public Property Quantidade_ItemRevGer As Integer
    Public Property CodUn_ItemRevGer As String
    Public Property Tarefa_ItemRevGer As Byte
    Public Property CodSubGrPat_ItemRevGer As Integer
    Public Property DataAlt_ItemRevGer As Date
    Public Property UsrAlt_ItemRevGer As String
End Class

Public Class RevisaoGeral
    Public Property codigo_revger As Integer
    Public Property descricao_revger As String
    Public Property frequtilizacao_revger As Double
    Public Property antutilizacao_revger As Double
    ''' <summary>
    ''' freqdia_revger, antdia_revger and anexos_revger are Nullable, so they may hold no value,
    ''' unlike the Double and Date fields.
    ''' </summary>
    Public Property freqdia_revger As Nullable(Of Integer)
    Public Property antdia_revger As Nullable(Of Integer)
    Public Property instrucao_revger As String
    Public Property anexos_revger As Nullable(Of Byte)
    Public Property dataalt_revger As Date
    Public Property usralt_revger As String
End Class


Public Class ConsultarRevisaoRequest
    Public Property consultar_por As ConsultarPor
    ''' <summary>Filtro pesquisa por descrição</summary>
    Public Property filtro_pesquisa As String
End Class

Public Class ExcluirRevisaoRequest
    Public Property codigo_revisao As Integer
End Class

Public Class GravarRevisaoGeralRequest
    Public Property tipo_operacao As EnumPermissaoUAU
    Public Property dados_revisao As RevisaoGeral
    Public Property mensagem As String
End Class

Public Class GravarItensRevisaoGeralRequest
    Public Property itens_revisao As List(Of ItensRevisaoGeral)
    Public Property codigo_revisao As Integer
End Class

Public Class ConsultarItensRevisaoGeralRequest
    Public Property tipo_consulta As ConsultarItensRevisaoPor
    Public Property codigo_revisao As Integer
    Public Property codigo_item As Integer
End Class

Public Class ConsultarParamConsultaGeralRequest
    Public Property Id As Integer
    ''' <summary>
    ''' Starts as an empty list, so callers can add to Parameters without creating it first.
    ''' </summary>
    Public Property Parameters As List(Of String) = New List(Of String)
End Class

End Namespace
