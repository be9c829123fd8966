' Calls the server's DiarioEquipamento endpoints for queries, validation, saving, deletion, the
' next code and GerarProximoHodometroInicial. Every method follows one path: it points Me.Resource
' at the endpoint, copies its arguments into the matching request model, attaches it with
' AddJsonBody, and executes it through the inherited req. A 200 reply is then read as a DataSet
' via JsonConvertCustom, or as a Boolean, Integer, Long or Double via Newtonsoft.Json. Any other
' status is raised by WebApiException.CriarException. The mensagemRetorno parameters are ByRef but
' are only sent, never assigned, so no message is written back to callers by these methods.
Imports System
Imports RestSharp
Imports UAUApi.Models.DiarioEquipamento
Imports JsonConvertCustom = UAUApi.Models.JsonConvertCustom

Namespace wsDiarioEquipamento

    Public Class wsDiarioEquipamento
        Inherits UAUApiServRequest

        Sub New(URIApiServer As String, token As String)

            MyBase.New(URIApiServer, token)

        End Sub

        ''' <summary>
        ''' Diário de Equipamento
        ''' Consulta dados por código e sequencia
        ''' </summary>
        Public Function ConsultarDadosPorCodigoESequencia(codigo As Integer, numeroSequencia As Integer) As DataSet

            Dim Response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioEquipamento\ConsultarDadosPorCodigoESequencia"

                Dim dt As New ConsultarDadosPorCodigoESequenciaRequest

                dt.codigo = codigo
                dt.numero_sequencia = numeroSequencia

                MyBase.AddJsonBody(dt)

                Response = req.Execute(Me)

                If Response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(Response.Content)

                Else
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                Throw

            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Diário de Equipamento
        ''' Consultar dados por código e período
        ''' </summary>
        Public Function ConsultarDadosPorCodigoEPeriodo(codigo As Integer, periodoDe As Date, periodoAte As Date, operador As Integer) As DataSet

            Dim Response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioEquipamento\ConsultarDadosPorCodigoEPeriodo"

                Dim dt As New ConsultarDadosPorCodigoEPeriodoRequest

                dt.codigo = codigo
                dt.periodo_de = periodoDe
                dt.periodo_ate = periodoAte
                ' operador is sent as the caller's Integer without validation. The two Date values
                ' are sent as they are, and their JSON form is left to the serializer behind
                ' AddJsonBody.
                dt.operador = operador

                MyBase.AddJsonBody(dt)

                Response = req.Execute(Me)

                If Response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(Response.Content)

                Else
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                Throw

            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Diário Equipamento
        ''' Valida gravação de dados
        ''' </summary>
        Public Function ValidarGravacaoDados(infoDados As DiarioEquipamento, usuarioLogado As String, ByRef mensagemRetorno As String, inclusao As Boolean) As Boolean

            Dim Response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioEquipamento\ValidarGravacaoDados"

                Dim dt As New ValidarGravacaoDadosRequest

                dt.info_dados = infoDados
                dt.usuario_logado = usuarioLogado
                dt.mensagem_retorno = mensagemRetorno
                ' The Boolean inclusao travels in the same body as the data, so a single endpoint
                ' serves both values of the flag.
                dt.inclusao = inclusao

                MyBase.AddJsonBody(dt)

                Response = req.Execute(Me)

                If Response.StatusCode = Net.HttpStatusCode.OK Then
                    ' The reply must be JSON true or false. A 200 carrying anything else fails in
                    ' DeserializeObject and is rethrown by the Catch rather than raised as a
                    ' WebApiException.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Boolean)(Response.Content)

                Else
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                Throw

            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Diário de Equipamento
        ''' Grava dados do Diário de Equipamento
        ''' </summary>
        Public Function GravarDados(infoDados As DiarioEquipamento, usuarioLogado As String, ByRef mensagemRetorno As String) As Integer

            Dim Response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioEquipamento\GravarDados"

                Dim dt As New GravarDadosRequest

                dt.info_dados = infoDados
                dt.usuario_logado = usuarioLogado
                ' As in ValidarGravacaoDados, mensagemRetorno is copied into the request and never
                ' assigned back, so the caller's variable keeps the value it had.
                dt.mensagem_retorno = mensagemRetorno

                MyBase.AddJsonBody(dt)

                Response = req.Execute(Me)

                If Response.StatusCode = Net.HttpStatusCode.OK Then
                    ' Validation and saving are separate requests: ValidarGravacaoDados answers
                    ' with a Boolean, while this save answers with a JSON integer, and each call
                    ' sets its own Resource.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Integer)(Response.Content)

                Else
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                Throw

            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Diário Equipamento
        ''' Exclusão de dados
        ''' </summary>
        Public Function ExcluirDados(codigo As Integer, numeroSequencia As Integer, usuarioLogado As String, ByRef mensagemRetorno As String) As Boolean

            Dim Response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioEquipamento\ExcluirDados"

                Dim dt As New ExcluirDadosRequest

                dt.codigo = codigo
                dt.numero_sequencia = numeroSequencia
                dt.usuario_logado = usuarioLogado
                dt.mensagem_retorno = mensagemRetorno

                MyBase.AddJsonBody(dt)

                Response = req.Execute(Me)

                If Response.StatusCode = Net.HttpStatusCode.OK Then
                    ' Deletion reports its result as a JSON Boolean. A non-200 status still raises
                    ' instead of returning False.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Boolean)(Response.Content)

                Else
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                Throw

            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Diário Equipamento
        ''' Gerar próximo código
        ''' </summary>
        Public Function GerarProximoCodigo(codigo As Integer) As Long

            Dim Response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioEquipamento\GerarProximoCodigo"

                Dim dt As New GerarProximoCodigoRequest

                dt.codigo = codigo

                MyBase.AddJsonBody(dt)

                Response = req.Execute(Me)

                If Response.StatusCode = Net.HttpStatusCode.OK Then
                    ' The server supplies the next value for the given codigo as a JSON number,
                    ' read here into a Long.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Long)(Response.Content)

                Else
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                Throw

            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Diário Equipamento
        ''' Gerar próximo hodômetro inicial
        ''' </summary>
        Public Function GerarProximoHodometroInicial(codigo As Integer, usuarioLogado As String, ByRef mensagemRetorno As String) As Double

            Dim Response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioEquipamento\GerarProximoHodometroInicial"

                Dim dt As New GerarProximoHodometroInicialRequest

                dt.codigo = codigo
                dt.usuario_logado = usuarioLogado
                dt.mensagem_retorno = mensagemRetorno

                MyBase.AddJsonBody(dt)

                Response = req.Execute(Me)

                If Response.StatusCode = Net.HttpStatusCode.OK Then
                    ' The result is read as a Double, so a reply such as 1234.5 keeps its
                    ' fraction, and an integer reply such as 1200 becomes 1200.0.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Double)(Response.Content)

                Else
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                Throw

            End Try
            Return Nothing
        End Function

    End Class

End Namespace
