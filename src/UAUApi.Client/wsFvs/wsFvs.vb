' Wraps four FVS calls to the UAU API server, and each one follows the same sequence. It points
' the inherited Resource at a route under Fvs, fills a request model from the arguments, attaches
' that model as the JSON body, and sends this same object through req.Execute. A 200 OK reply
' becomes a DataSet for the two queries, or a plain string for the save and link operations. Any
' other status is turned into an exception by WebApiException.CriarException and thrown. The
' server address and token reach the object only through the base constructor.
Imports RestSharp
Imports UAUApi.Models
Imports UAUApi.Models.Fvs
Imports Newtonsoft.Json
Imports System.Net

Namespace wsFvs
    Public Class wsFvs : Inherits UAUApiServRequest
        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub


        Public Function ConsultarParaComboServicoPorEmpObra(Empresa As Integer, Obra As String) As DataSet

            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "Fvs\ConsultarParaComboServicoPorEmpObra"

                Dim request As New UAUApi.Models.Fvs.ConsultarParaComboServicoPorEmpObraRequest
                request.empresa = Empresa
                request.obra = Obra

                MyBase.AddJsonBody(request)

                ' Execute receives this instance, so the Resource and body set above are what gets
                ' sent; both must be set before this call.
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    ' Any status other than 200 counts as failure here, including other success
                    ' codes such as 204.
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                ' A bare Throw rethrows the caught exception with its original stack trace. The
                ' WebApiException from the Else branch and any earlier exception in the block
                ' therefore reach the caller unchanged.
                Throw
            End Try

        End Function
        Public Function GravarFvs(acaoRegistro As AcaoRegistro, regContServInfo As RegistroControleServico, usuarioLogado As String) As String
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "Fvs\GravarFvs"

                Dim request As New UAUApi.Models.Fvs.GravarFvsRequest
                request.acao_registro = acaoRegistro
                request.regcontserv_info = regContServInfo
                request.usuario_logado = usuarioLogado

                MyBase.AddJsonBody(request)

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    ' The body is read as a single JSON string literal. For example, a body of
                    ' "gravado", quotes included, yields gravado without them, and a JSON null
                    ' body yields Nothing.
                    Return JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function
        Public Function ConsultarFvsExistente(EmpObra As String, Servico As String, ChaveControle As String, Contrato As Long, CodigoAcomp As Long) As DataSet
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "Fvs\ConsultarFvsExistente"

                Dim param As New UAUApi.Models.Fvs.ConsultarFvsExistenteRequest
                param.emp_obra = EmpObra
                param.servico = Servico
                param.chave_controle = ChaveControle
                param.contrato = Contrato
                param.codigo_acomp = CodigoAcomp

                MyBase.AddJsonBody(param)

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
        ''' Unlike the other methods in this class, the company code here is taken as Short.
        ''' </summary>
        Public Function VincularQuestionario(nivelAplicFVS As NivelFVS, temUnidadeEstrutura As Boolean, empresa As Short, obra As String, codServico As String, numContServ As Integer) As String
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "Fvs\VincularQuestionario"

                Dim param As New VincularQuestionarioRequest()
                param.nivelaplicfv_s = nivelAplicFVS
                param.temunidade_estrutura = temUnidadeEstrutura
                param.empresa = empresa
                param.obra = obra
                param.cod_servico = codServico
                param.numcont_serv = numContServ

                MyBase.AddJsonBody(param)

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function
    End Class
End Namespace
