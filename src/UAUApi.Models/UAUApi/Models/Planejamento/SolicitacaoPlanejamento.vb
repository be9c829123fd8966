' Defines request shapes for approving planning requests in batches, for querying values and site
' data, and for validating or applying planning changes. The three batch approval classes share
' the same user context fields. They differ only in whether they list request numbers or item ids.
' SolicitacaoPlanejamento combines both lists with a single request number, so one object can
' carry any of those shapes. Unlike the service requests, none of these classes declares a
' Validator attribute.
Imports FluentValidation.Attributes
Namespace UAUApi.Models.Planejamento
Public Class AprovarSolicitacaoPlanejamentoEmLoteRequest
    ''' <summary>
    ''' The list is not initialised here, so it stays Nothing until the caller or the data binding
    ''' sets it.
    ''' </summary>
    Public Property NumSolicitacoes As List(Of Integer)
    Public Property Usuario As String
    Public Property Departamento As String
    Public Property Cargo As String
End Class
Public Class AprovarSolicitacaoPlanejamentoInsumosEmLoteRequest
    ''' <summary>
    ''' Identifies items by id rather than by request number.
    ''' </summary>
    Public Property IdsItensSolicitacao As List(Of Integer)
    Public Property Usuario As String
    Public Property Departamento As String
    Public Property Cargo As String
End Class
Public Class AprovarSolicitacaoPlanejamentoServicosEmLoteRequest
    Public Property IdsItensSolicitacao As List(Of Integer)
    Public Property Usuario As String
    Public Property Departamento As String
    Public Property Cargo As String
End Class

Public Class SolicitacaoPlanejamento
    Public Property NumSolicitacao As Integer       'Número da solicitação de Planejamento
    Public Property NumSolicitacoes As List(Of Integer)
    Public Property IdsItensSolicitacao As List(Of Integer)
    Public Property Usuario As String       'Usuário logado na requisição
    Public Property Departamento As String  'Departamento do usuário logado
    Public Property Cargo As String
End Class

Public Class SolicitacaoPlanejamentoServico
    Public Property NumSolicitacao As Integer       'Número da solicitação de Planejamento
    ''' <summary>
    ''' Each entry is a full service key, so one request can address several services at once.
    ''' </summary>
    Public Property ChavesServico As List(Of ChaveServicoPlRequest)
    Public Property Usuario As String       'Usuário logado na requisição
    Public Property Departamento As String  'Departamento do usuário logado
    Public Property Cargo As String  'Cargo de Quem está acessando no momento
End Class

Public Class ConsultarValoresInsServPorChaveRequest
    ''' <summary>
    ''' This is a Short here, unlike the Integer company code in the other requests, so it cannot
    ''' hold values above 32767.
    ''' </summary>
    Public Property Empresa As Short
    Public Property Obra As String
    Public Property Produto As Integer
    Public Property Contrato As Integer
    Public Property Item As String
    Public Property Servico As String
    Public Property Insumo As String
    Public Property Mes As String

End Class
Public Class ConsultarDadosDaObraPorObraRequest
    Public Property empresa As Integer
    Public Property obra As String
End Class

Public Class ValidarAlteracaoPLRequest
    Public Property empresa As Integer
    Public Property obra As String
    Public Property usuario As String
End Class

Public Class EfetivarAlteracaoPlanejamentoRequest
    ''' <summary>
    ''' Keep the property name spelled exactly as it is, because renaming it changes the member name
    ''' that bound request data must match.
    ''' </summary>
    Public Property listaPlanejamnto As List(Of PlanejamentoModelo)
    Public Property usuario As String
    Public Property justificativaAprovacaoPl As String
End Class
End Namespace
