' Declares plain request models for quotation, simulation and approval calls; they hold no logic
' and share no state. Batch requests wrap lists of single-item requests, so one call can carry
' several simulations or confirmations. Validation is attached declaratively: FluentValidation's
' Validator attribute names a validator type on some classes, and DataAnnotations Required marks a
' few properties. These checks run only where the hosting pipeline reads the attributes.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Cotacao
''' <summary>
''' Besides the user, departamento and cargo, it carries the limit and row counts and a filter
''' passed as free text in where_clausule.
''' </summary>
Public Class ConsultaCotacoesMobRequest
    Public Property usuario As String
    Public Property limit As Integer
    Public Property row As Integer
    Public Property where_clausule As String
    Public Property departamento As String
    Public Property cargo As String
End Class

Public Class ListarCotacoesUsuarioRequest
    Public Property usuario As String
    Public Property periodoinicial As DateTime
    Public Property periodoFinal As DateTime
    Public Property departamento As String
    Public Property cargo As String
    ''' <summary>
    ''' No initializer, so empresas stays Nothing when the caller omits it; consumers must handle
    ''' that as well as an empty list.
    ''' </summary>
    Public Property empresas As List(Of Integer)
    Public Property numeroCotacao As Integer
    Public Property tipoConsultaAprovacao As String
    Public Property numero_dias As Integer
    Public Property empresaObra As String

End Class

Public Class ConsultarCotacaoMobRequest
    Public Property empresa As Integer
    Public Property cotacao As Integer
    Public Property usuario As String
    Public Property departamento As String
    Public Property cargo As String
End Class

Public Class ConsultaSimulacoesMobRequest
    Public Property usuario As String
    Public Property cod_cotacao As Integer
    Public Property secotacao_geral As Boolean
    Public Property cod_empresa As Integer
    Public Property tipo_cotacao As Integer
    Public Property departamento As String
    Public Property cargo As String
    Public Property permiteaprovfora_sequencia As Boolean
End Class

''' <summary>
''' Same five fields as ConsultaEmpresasSimulacaoMobRequest and the first five of
''' AprovaSimulacaoMobRequest, which together identify one simulation.
''' </summary>
Public Class ConsultaFornecedoresSimulacaoMobRequest
    Public Property num_simulacao As Integer
    Public Property tipo_cotacao As Integer
    Public Property cod_cotacao As Integer
    Public Property secotacao_geral As Boolean
    Public Property cod_empresa As Integer
End Class

Public Class ConsultaEmpresasSimulacaoMobRequest
    Public Property num_simulacao As Integer
    Public Property tipo_cotacao As Integer
    Public Property cod_cotacao As Integer
    Public Property secotacao_geral As Boolean
    Public Property cod_empresa As Integer
End Class

''' <summary>
''' Used alone and as the element of AprovaSimulacaoEmLoteMobRequest, so adding a field here changes
''' both request shapes.
''' </summary>
Public Class AprovaSimulacaoMobRequest
    Public Property num_simulacao As Integer
    Public Property tipo_cotacao As Integer
    Public Property cod_cotacao As Integer
    Public Property secotacao_geral As Boolean
    Public Property cod_empresa As Integer
    Public Property tot_simulacao As Double
    Public Property usuario As String
    Public Property msn As String
    Public Property valor_transporte As Double
    Public Property departamento As String
    Public Property cargo As String
    Public Property cod_justificativa As Integer
    Public Property obs_justificativa As String
    Public Property tipoConfirmacaoCotServ As Integer
End Class

''' <summary>
''' The Validator attribute sits on the element type, not on this wrapper, so each listed simulation
''' is checked only if items are validated individually.
''' </summary>
Public Class AprovarSimulacoesCompraRequest
    Public Property Simulacoes As List(Of AprovaSimulacaoCompraRequest)
End Class

<Validator(GetType(AprovaSimulacaoCompraRequestValidation))>
Public Class AprovaSimulacaoCompraRequest
    ''' <summary>
    ''' Short holds at most 32767, so larger company codes cannot be represented in this request.
    ''' </summary>
    Public Property codigoEmpresa As Short
    Public Property numeroSimulacao As Integer
    Public Property numeroCotacao As Integer
    Public Property tipoAprovacaoCotacaoServico As Integer
    Public Property Codigojustificativa As Integer
    Public Property Observacaojustificativa As String
    Public Property departamento As String
    Public Property cargo As String
End Class

''' <summary>
''' Mirrors AprovarSimulacoesCompraRequest but each item needs only company, simulation and
''' quotation numbers to undo an approval.
''' </summary>
Public Class RemoverAprovacaoSimulacoesCompraRequest
    Public Property Simulacoes As List(Of RemoverAprovacaoSimulacaoCompraRequest)
End Class

<Validator(GetType(RemoverAprovacaoSimulacaoCompraRequestValidation))>
Public Class RemoverAprovacaoSimulacaoCompraRequest
    Public Property codigoEmpresa As Short
    Public Property numeroSimulacao As Integer
    Public Property numeroCotacao As Integer
End Class


Public Class ReprovarConfirmacoesCotacaoPorObraRequest
    Public Property ConfirmacoesCotacao As List(Of ReprovarConfirmacaoCotacaoPorObraRequest)
    ''' <summary>
    ''' RequiredAttribute by default rejects Nothing, an empty string and a whitespace-only string,
    ''' so a reprovação always needs a written justification.
    ''' </summary>
    <Required>
    Public Property justificativaReprovacao As String
End Class

<Validator(GetType(ReprovarConfirmacaoCotacaoPorObraRequestValidation))>
Public Class ReprovarConfirmacaoCotacaoPorObraRequest
    <Required>
    Public Property codigoEmpresa As Short
    <Required>
    Public Property numeroSimulacao As Integer
    <Required>
    Public Property numeroCotacao As Integer

End Class

Public Class AprovaSimulacaoEmLoteMobRequest
    Public Property aprovacoes As List(Of AprovaSimulacaoMobRequest)
End Class

''' <summary>
''' Unlike the other batch wrappers, the validator here is attached to the wrapper itself rather
''' than to its item type.
''' </summary>
<Validator(GetType(AprovacaoConfirmacaoCotacaoPorObraRequestValidation))>
Public Class AprovacaoConfirmacaoCotacaoPorObraRequest
    Public Property listaConfirmarAprovacaoCotacao As List(Of CotacoesConfirmacaoAprovacao)
End Class

<Validator(GetType(AprovacaoConfirmacaoSimulacaoRequestValidation))>
Public Class AprovacaoConfirmacaoSimulacaoRequest
    Public Property codigoEmpresa As Short
    ''' <summary>
    ''' The site code is a String here while the company code is a Short, matching
    ''' ObraCotacaoRequest's obra and empresa.
    ''' </summary>
    Public Property codigoObra As String
    Public Property numeroSimulacao As Integer
    Public Property numeroCotacao As Integer

End Class

<Validator(GetType(ObrasCotacaoRequestValidation))>
Public Class ObraCotacaoRequest
    <Required>
    Public Property empresa As Short
    ''' <summary>
    ''' As a String, obra fails Required when it is Nothing, empty or only whitespace.
    ''' </summary>
    <Required>
    Public Property obra As String
End Class
End Namespace
