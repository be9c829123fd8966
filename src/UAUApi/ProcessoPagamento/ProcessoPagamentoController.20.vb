' Serves payment-process queries as routed Web API actions on a partial controller. Two actions
' pass request fields to a new ProcessoPagamentoIntegration and return its approval lists for an
' emission or a simulation as 200 OK. A third builds a "PROCESSO <number>-<obra>" key, asks
' CommonsIntegration for a count and returns that number. Every action creates its own client per
' call and turns any exception into ResponseHandler.ServerError with an empty message. Three
' nested classes hold plain public fields for parameters, unconfirmed processes and permission
' results.
Imports System.Data.SqlClient
Imports System.Net.Http
Imports System.Web.Http
Imports System.Web.Http.Results
Imports System.Web.Script.Serialization
Imports System.Xml.Serialization
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Newtonsoft.Json.Linq
Imports UAUApi.Log
Imports UAUApi.Models.Comp
Imports UAUApi.Models.ProcessoPagamento
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento
Imports UAUApi.Helpers

Namespace ProcessoPagamento
    Partial Public Class ProcessoPagamentoController
        Inherits ApiController

        <Route("RetornarAprovacaoEmissao")>
        Public Function RetornarAprovacaoEmissao(request As UAUApi.Models.ProcessoPagamento.ConsultarAprovacaoEmissaoRequest) As IHttpActionResult
            Try
                Dim client As ProcessoPagamentoIntegration = New ProcessoPagamentoIntegration()
                ' Arguments go in the order company, obra, process number, installment, and the
                ' list is returned as received.
                Dim result = client.GetAprovacaoEmissao(request.empresa, request.obra, request.numero_processo, request.numero_parcela)
                ' The explicit type argument fixes the OK payload to the emission DTO list type.
                Return Ok(Of List(Of Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.DTOs.GetAprovacaoEmissaoDTO))(result)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
        <Route("RetornarAprovacaoSimulacao")>
        Public Function RetornarAprovacaoSimulacao(request As UAUApi.Models.ProcessoPagamento.ConsultarAprovacaoSimulacaoRequest) As IHttpActionResult
            Try
                Dim client As ProcessoPagamentoIntegration = New ProcessoPagamentoIntegration()
                ' A simulation is looked up only by company and quotation number, with no obra or
                ' installment.
                Dim result = client.GetAprovacaoSimulacao(request.empresa, request.numero_cotacao)
                Return Ok(Of List(Of Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.DTOs.GetAprovacaoSimulacaoDTO))(result)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function


        ''' <summary>
        ''' Holds the values that identify one installment of a process, plus an approval flag and a
        ''' department code.
        ''' </summary>
        Public Class parametrosProcessoPagamento
            Public codigoEmpresaValue As Integer
            Public codigoObraValue As String
            Public numeroParcelaValue As Integer
            Public numeroProcessoValue As Integer
            Public confirmarAprovacaoValue As Boolean
            Public codigoDepartamentoValue As String

            Public Sub New()

            End Sub
        End Class

        ''' <summary>
        ''' Pairs a process key and its approval flag with the text of the inconsistency found for
        ''' it.
        ''' </summary>
        Public Class retornoProcQueNaoForamConfirmados
            Public codigoEmpresaValue As Integer
            Public codigoObraValue As String
            Public numeroProcessoValue As Integer
            Public confirmarAprovacaoValue As Boolean
            Public mensagemInconsistencia As String

            Public Sub New()

            End Sub
        End Class
        ''' <summary>
        ''' Carries a permission flag together with a message for the caller.
        ''' </summary>
        Public Class ResultadoPermissao
            Public PossuiPermissao As Boolean
            Public Mensagem As String

            Public Sub New()

            End Sub
        End Class

        <Route("RetornaDetalhesProcesso")>
        Public Function RetornaDetalhesProcesso(request As ConsultarItensProcessosPagamentoRequest) As IHttpActionResult

            Try
                Dim client As New Talledex.UAU.Comp.IntegracaoMobileAPI.Commons.CommonsIntegration
                Dim comentariosQuantidade As Integer
                ' For example, numero_processo 15 and codigo_obra "OB01" give the key "PROCESSO
                ' 15-OB01".
                Dim msg = "PROCESSO " + request.numero_processo.ToString + "-" + request.codigo_obra
                ' The company code is passed as a string through CStr, and -1 is passed as the
                ' third argument.
                comentariosQuantidade = client.QuantidadeDeComentariosAquivosAnexos(msg, CStr(request.codigo_empresa), -1)
                ' The body is the bare integer count, not the process details.
                Return Ok(comentariosQuantidade)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

    End Class
End Namespace
