' Client calls for the Abastecimento endpoints. Each method fills its own request model from the
' arguments, sets Resource, adds the model as the JSON body and executes through the inherited
' req. The 200 body is then decoded according to the return type: an Int32, Boolean or Double
' through Newtonsoft, or a DataSet through JsonConvertCustom.DeserializeDataSet. Every other
' status is raised as the exception from WebApiException.CriarException. The methods share no
' state beyond what the base class keeps between the Resource, AddJsonBody and Execute steps.
Imports Newtonsoft.Json
Imports UAUApi.Models
Imports UAUApi.Models.Abastecimento
Imports RestSharp
Imports System.Net

Namespace wsAbastecimento
    Public Class wsAbastecimento : Inherits UAUApiServRequest

        Public Sub New(URIApiServer As String,
                   token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' The record and mensagemCritica travel together in one GravarAbastecimentoRequest. The
        ''' reply is read as a JSON integer, so content "42" returns 42, and non-numeric content
        ''' makes DeserializeObject throw.
        ''' </summary>
        Public Function GravarAbastecimento(infoAbastecimento As Models.Abastecimento.Abastecimento, mensagemCritica As String) As Int32
            Dim response As RestResponse = Nothing
            Try

                Resource = "Abastecimento\GravarAbastecimento"
                Dim params As New GravarAbastecimentoRequest
                params.info_abastecimento = infoAbastecimento
                params.mensagem_critica = mensagemCritica
                ' Resource and the body are set on this instance before req.Execute(Me) receives
                ' it, so this order must hold in every method.
                AddJsonBody(params)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    ' Only exactly 200 counts as success; 201 or 204 still go to CriarException.
                    Return JsonConvert.DeserializeObject(Of Int32)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The DataSet comes from JsonConvertCustom.DeserializeDataSet rather than a typed
        ''' Newtonsoft call, so table shape follows whatever the server's JSON holds.
        ''' </summary>
        Public Function ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoESequencia(codigoEquipamento As Integer, numeroSequencia As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try

                Resource = "Abastecimento\ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoESequencia"
                Dim params As New ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoESequenciaRequest
                params.codigo_equipamento = codigoEquipamento
                params.numero_sequencia = numeroSequencia
                AddJsonBody(params)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The delete carries usuarioLogado and mensagemCritica along with the key pair. The
        ''' Boolean is whatever JSON true or false the server returns.
        ''' </summary>
        Public Function ExcluirAbastecimento(codigoEquipamento As Integer, numeroSequencia As Integer, usuarioLogado As String, mensagemCritica As String) As Boolean
            Dim response As RestResponse = Nothing
            Try

                Resource = "Abastecimento\ExcluirAbastecimento"
                Dim params As New ExcluirAbastecimentoRequest
                params.codigo_equipamento = codigoEquipamento
                params.numero_sequencia = numeroSequencia
                params.usuario_logado = usuarioLogado
                params.mensagem_critica = mensagemCritica
                AddJsonBody(params)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Both dates are sent as given, and nothing here checks that periodoDe is not after
        ''' periodoAte.
        ''' </summary>
        Public Function ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoEPeriodo(codigoEquipamento As Integer, periodoDe As Date, periodoAte As Date) As DataSet
            Dim response As RestResponse = Nothing
            Try

                Resource = "Abastecimento\ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoEPeriodo"
                Dim params As New ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoEPeriodoRequest
                params.codigo_equipamento = codigoEquipamento
                params.periodo_de = periodoDe
                params.periodo_ate = periodoAte
                AddJsonBody(params)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The reply is parsed as a JSON number: content "1234.5" yields 1234.5, and "100" yields
        ''' 100.0.
        ''' </summary>
        Public Function RetornarProximoHodometroInicial(codigoEquipamento As Integer) As Double
            Dim response As RestResponse = Nothing
            Try

                Resource = "Abastecimento\RetornarProximoHodometroInicial"
                Dim params As New RetornarProximoHodometroInicialRequest
                params.codigo_equipamento = codigoEquipamento

                AddJsonBody(params)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Double)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' codigoTipoComb is copied into the field codigotipo_comb. The answer is a JSON Boolean
        ''' decoded as in ExcluirAbastecimento.
        ''' </summary>
        Public Function TipoCombustivelUtilizadoAbastecimento(codigoEquipamento As Integer, codigoTipoComb As String) As Boolean
            Dim response As RestResponse = Nothing
            Try

                Resource = "Abastecimento\TipoCombustivelUtilizadoAbastecimento"
                Dim params As New TipoCombustivelUtilizadoAbastecimentoRequest
                params.codigo_equipamento = codigoEquipamento
                params.codigotipo_comb = codigoTipoComb

                AddJsonBody(params)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class
End Namespace
