' Calls the server's ManutencaoPatrimonio routes. Each method fills one request model, adds it as
' the JSON body and executes the instance through req. Queries decode a 200 reply into a DataSet
' through JsonConvertCustom, and GravarItensManutencao decodes a Boolean. The save, delete and
' validate methods return a ResultadoExecucao instead of raising. Resource and body live on this
' instance and are set just before each Execute, and every catch rethrows whatever was raised
' unchanged.
Imports System.Net
Imports RestSharp
Imports UAUApi.Models
Imports System.Data

Namespace wsManutencaoPatrimonio
    ''' <summary>
    ''' Client for asset maintenance records. The queries and GravarItensManutencao raise
    ''' WebApiException on any status other than 200. The save and validate calls read the
    ''' ResultadoExecucao their routes answer with 200; they and the delete hand any other reply to
    ''' WebApiException.CriarResultadoExecucao and return its ResultadoExecucao.
    ''' </summary>
    Public Class wsManutencaoPatrimonio
        Inherits UAUApiServRequest
        ''' <summary>
        ''' Passes the address and token to UAUApiServRequest, the source of the req, Resource and
        ''' AddJsonBody used by every method below.
        ''' </summary>
        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Metodo que retorna uma relação das manutenções e itens de manutenção
        ''' </summary>
        Public Function ObterRelacaoManutencaoEItensManutecao(ByVal NumeroManutencao As Integer, ByVal NumeroPatrimonio As Integer) As DataSet
            ' objResult is only assigned on a 200 reply; every other path throws before the
            ' Return.
            Dim objResult As DataSet
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "ManutencaoPatrimonio\ObterRelacaoManutencaoEItensManutecao"
                Dim body1 As New Models.ManutencaoPatrimonio.ObterRelacaoManutencaoEItensManutecaoRequest
                body1.numero_manutencao = NumeroManutencao
                body1.numero_patrimonio = NumeroPatrimonio
                MyBase.AddJsonBody(body1)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    objResult = JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    ' Any non-200 status becomes an exception from CriarException, and the catch
                    ' below rethrows it with its stack trace intact.
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
            Return objResult
        End Function
        ''' <summary>
        ''' Metodo que consulta uma relação das manutenções
        ''' </summary>
        Public Function ObterRelacaoETotaisManutencaoPatrimonio(ByVal PeriodoDe As Date, ByVal PeriodoAte As Date, ByVal Status As String, ByVal TipoManutencao As String, ByVal CodigoEmpresa As Integer, ByVal CodigoObra As String) As DataSet
            Dim objResult As DataSet
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "ManutencaoPatrimonio\ObterRelacaoETotaisManutencaoPatrimonio"
                Dim body1 As New Models.ManutencaoPatrimonio.ObterRelacaoETotaisManutencaoPatrimonioRequest
                ' PeriodoDe and PeriodoAte are not compared here, so an inverted range is sent
                ' unchanged; Status and TipoManutencao are free strings, CodigoObra is a string
                ' and CodigoEmpresa is an integer.
                body1.periodo_de = PeriodoDe
                body1.periodo_ate = PeriodoAte
                body1.status = Status
                body1.tipo_manutencao = TipoManutencao
                body1.codigo_empresa = CodigoEmpresa
                body1.codigo_obra = CodigoObra
                MyBase.AddJsonBody(body1)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    objResult = JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
            Return objResult
        End Function
        ''' <summary>
        ''' Metodo que exclui o movimento e o item
        ''' </summary>
        Public Function ExcluirManutencaoPatrimonio(ByVal NumeroManutencao As Integer, ByVal NumeroPatrimonio As Integer) As ResultadoExecucao
            Dim objResult As ResultadoExecucao
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "ManutencaoPatrimonio\ExcluirManutencaoPatrimonio"
                Dim body1 As New Models.ManutencaoPatrimonio.ExcluirManutencaoPatrimonioRequest
                ' The pair is sent as numero_manutencao and numero_patrimonio, the same two fields
                ' the query methods send to pick a record.
                body1.numero_manutencao = NumeroManutencao
                body1.numero_patrimonio = NumeroPatrimonio
                MyBase.AddJsonBody(body1)
                response = req.Execute(Me)
                ' No status branch is used here: every reply, a 200 included, goes with its status
                ' code to CriarResultadoExecucao, so the body is never deserialized directly as it
                ' is in GravarManutencaoPatrimonio.
                objResult = WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
            Return objResult
        End Function
        ''' <summary>
        ''' Metodo que grava a manutenção
        ''' </summary>
        Public Function GravarManutencaoPatrimonio(ByRef DadosManutencao As Models.ManutencaoPatrimonio.Manutencao) As ResultadoExecucao
            Dim objResult As ResultadoExecucao
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "ManutencaoPatrimonio\GravarManutencaoPatrimonio"
                Dim body1 As New Models.ManutencaoPatrimonio.GravarManutencaoPatrimonioRequest
                ' DadosManutencao is ByRef but only read: its reference is stored in
                ' dados_manutencao, and the caller's variable is never reassigned here.
                body1.dados_manutencao = DadosManutencao
                MyBase.AddJsonBody(body1)
                response = req.Execute(Me)

                ' The route answers 200 with its ResultadoExecucao, which tells whether the maintenance
                ' was saved; any other reply goes to CriarResultadoExecucao.
                If response.StatusCode = HttpStatusCode.OK Then
                    objResult = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ResultadoExecucao)(response.Content)
                Else
                    objResult = WebApiException.CriarResultadoExecucao(response.StatusCode, response)
                End If
            Catch ex As Exception
                Throw
            End Try
            Return objResult
        End Function
        ''' <summary>
        ''' Metodo que grava os itens da manutenção
        ''' </summary>
        Public Function GravarItensManutencao(ByVal ItensManutencao() As Models.ManutencaoPatrimonio.ItensManut, ByVal NumeroManutencao As Integer, ByVal NumeroPatrimonio As Integer) As Boolean
            ' A Boolean starts as False, but the only path that reaches the Return assigns it from
            ' the reply.
            Dim objResult As Boolean
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "ManutencaoPatrimonio\GravarItensManutencao"
                Dim body1 As New Models.ManutencaoPatrimonio.GravarItensManutencaoRequest
                ' ToList copies the array into a List for itens_manutencao. A Nothing array makes
                ' ToList throw ArgumentNullException, which the catch rethrows, while an empty
                ' array sends an empty list.
                body1.itens_manutencao = ItensManutencao.ToList()
                body1.numero_manutencao = NumeroManutencao
                body1.numero_patrimonio = NumeroPatrimonio
                MyBase.AddJsonBody(body1)
                ' One request carries the whole item list along with both numbers, using the
                ' Resource and body set above.
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    ' A 200 reply must be a JSON boolean, true or false, and that value is the
                    ' result; a failure status throws instead of returning False.
                    objResult = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
            Return objResult
        End Function
        ''' <summary>
        ''' Metodo que retorna uma relação das manutenções e itens de manutenção
        ''' </summary>
        Public Function ConsultaManutencaoPatrimonio(ByVal NumeroManutencao As Integer, ByVal NumeroPatrimonio As Integer) As DataSet
            Dim objResult As DataSet
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "ManutencaoPatrimonio\ConsultaManutencaoPatrimonio"
                ' Uses the same request shape as ObterRelacaoManutencaoEItensManutecao,
                ' numero_manutencao and numero_patrimonio, but sends it to the
                ' ConsultaManutencaoPatrimonio route.
                Dim body1 As New Models.ManutencaoPatrimonio.ConsultaManutencaoPatrimonioRequest
                body1.numero_manutencao = NumeroManutencao
                body1.numero_patrimonio = NumeroPatrimonio
                MyBase.AddJsonBody(body1)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    objResult = JsonConvertCustom.DeserializeDataSet(response.Content)

                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
            Return objResult
        End Function
        ''' <summary>
        ''' Valida a exclusão do item de manutenção 
        ''' </summary>
        Public Function ValidarExclusaoItemManutencao(ByVal ItemManutencao As Models.ManutencaoPatrimonio.ItensManut) As ResultadoExecucao
            Dim objResult As ResultadoExecucao
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "ManutencaoPatrimonio\ValidarExclusaoItemManutencao"
                Dim body1 As New Models.ManutencaoPatrimonio.ValidarExclusaoItemManutencaoRequest
                ' Only the single item is sent, with no separate maintenance or patrimony number
                ' such as GravarItensManutencao sends.
                body1.item_manutencao = ItemManutencao
                MyBase.AddJsonBody(body1)
                response = req.Execute(Me)
                ' The route answers 200 with its ResultadoExecucao, which tells whether the item may
                ' be deleted; any other reply goes to CriarResultadoExecucao.
                If response.StatusCode = HttpStatusCode.OK Then
                    ' The ResultadoExecucao from a 200 is returned as decoded; the answer inside
                    ' it is not checked here and is left for the caller to read.
                    objResult = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ResultadoExecucao)(response.Content)
                Else
                    objResult = WebApiException.CriarResultadoExecucao(response.StatusCode, response)
                End If
            Catch ex As Exception
                Throw
            End Try
            Return objResult
        End Function

        ''' <summary>
        ''' Metodo que consulta patrimonios que possuam manutencao.
        ''' </summary>
        Public Function ConsultaPatrimonioManutencao(ByVal CodigoEmpresa As Integer, ByVal CodigoObra As String, ByVal DescricaoPatrimonio As String) As DataSet
            Dim objResult As DataSet
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "ManutencaoPatrimonio\ConsultaPatrimonioManutencao"
                Dim body1 As New Models.ManutencaoPatrimonio.ConsultaPatrimonioManutencaoRequest
                ' The three filters are copied unchecked, so Nothing or empty strings are passed
                ' on for the route to interpret.
                body1.codigo_empresa = CodigoEmpresa
                body1.codigo_obra = CodigoObra
                body1.descricao_patrimonio = DescricaoPatrimonio
                MyBase.AddJsonBody(body1)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    objResult = JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
            Return objResult
        End Function

    End Class
End Namespace
