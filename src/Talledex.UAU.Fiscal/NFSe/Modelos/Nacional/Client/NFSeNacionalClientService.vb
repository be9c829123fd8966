' Sends requests to the national NFS-e API through ApiBase and turns the replies into typed models
' or Boolean answers. Each public method builds a route with CriarRequisicao, passes it with the
' optional client certificate to ExecutarRequest, and deserializes the response text from JSON.
' EnviarDPS and EnviarEvento post to the URL given to the constructor. The three Municipio queries
' instead build an absolute URL whose host is picked by the homologation flag, then reduce a
' loosely typed dictionary to True or False. Exceptions are rethrown unchanged, so callers see the
' original error from the request or from deserialization.
Imports System.Security.Cryptography.X509Certificates
Imports Talledex.UAU.Api.Client.Core.Enumeradores
Imports Talledex.UAU.Api.Client.Core.Servicos.RestSharp
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.Enum
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.Models

Namespace NFSe.Modelos.Nacional.Client

    Friend Class NFSeNacionalClientService
        Inherits ApiBase

        ''' <summary>
        ''' Attached to every route in this class, because all requests are built through
        ''' CriarRequisicao.
        ''' </summary>
        Private Const _USER_AGENT As String = "UAU/10.06 (compatible; UAU software empresarial versão 10.06)"

        ''' <summary>
        ''' Used only by EnviarDPS, EnviarEvento and RetornaURLServico; the municipality queries
        ''' ignore it.
        ''' </summary>
        Private ReadOnly _baseUrlService As String
        ''' <summary>
        ''' Chooses the host in the three Municipio queries: the restricted-production host when
        ''' True, the regular national host when False.
        ''' </summary>
        Private ReadOnly _emHomologacao As Boolean

        Sub New(UrlService As String, emHomologacao As Boolean)
            ' The base class is built with an empty string, and the real address is passed to
            ' SetEnderecoBase right after.
            MyBase.New("")

            Me._baseUrlService = UrlService
            Me._emHomologacao = emHomologacao
            SetEnderecoBase(UrlService)
        End Sub

        Public Function RetornaURLServico() As String
            Return _baseUrlService
        End Function

        ''' <summary>
        ''' Posts the body as JSON to the service URL plus "/nfse". Alertas and Erros in the reply
        ''' may arrive as one object or as an array.
        ''' </summary>
        Public Function EnviarDPS(body As EnviarDPSRequestBody,
                                     Optional certificado As X509Certificate2 = Nothing) _
                                    As EnviarDPSRequestResponse

            Dim result As EnviarDPSRequestResponse
            Dim request As ApiRequest = New ApiRequest()

            Try
                request.AddObjectJson(body)

                Dim routeinfo = Me.CriarRequisicao(_baseUrlService & "/nfse", TipoMetodo.POST, TipoContent.JSON)
                Dim response As ApiResponse = Me.ExecutarRequest(routeinfo, request, False, certificado)
                result = Me.JsonDeserializar(Of EnviarDPSRequestResponse)(response.Resposta)
            Catch ex As Exception
                Throw
            End Try

            Return result
        End Function

        Public Function EnviarEvento(body As EnviarEventoRequestBody,
                                     chaveNFSe As String,
                                     Optional certificado As X509Certificate2 = Nothing) _
                                    As EnviarEventoRequestResponse

            Dim result As EnviarEventoRequestResponse
            Dim request As ApiRequest = New ApiRequest()
            ' chaveNFSe is put into the path as given, so a key "K" yields the service URL plus
            ' "/nfse/K/eventos".
            Dim urlEnvioEvento = _baseUrlService & $"/nfse/{chaveNFSe}/eventos"

            Try
                request.AddObjectJson(body)

                Dim routeinfo = Me.CriarRequisicao(urlEnvioEvento, TipoMetodo.POST, TipoContent.JSON)
                Dim response As ApiResponse = Me.ExecutarRequest(routeinfo, request, False, certificado)
                result = Me.JsonDeserializar(Of EnviarEventoRequestResponse)(response.Resposta)
            Catch ex As Exception
                Throw
            End Try

            Return result
        End Function

        Public Function MunicipioGerouDesdobro(codigoMunicipio As String,
                                          codigoServicoNacional As String,
                                          dataCompetencia As Date,
                                          Optional certificado As X509Certificate2 = Nothing) As Boolean

            ' Only the host part is interpolated; the literal after & keeps {0}, {1} and {2} as
            ' String.Format placeholders, which are filled in further down.
            Dim urlConsultaMunicipio = $"{If(_emHomologacao, "https://adn.producaorestrita.nfse.gov.br", "https://adn.nfse.gov.br")}" & "/parametrizacao/{0}/{1}.000/{2}/aliquota"
            Dim response As ApiResponse
            Dim routeinfo As ApiMethodRoute
            Dim result As Dictionary(Of String, Object)
            Dim ResultadoConsulta As Boolean
            Dim codigoServicoNacionalFormatado As String

            codigoServicoNacionalFormatado = FormatarCodigoServicoNacional(codigoServicoNacional)

            Try
                routeinfo = Me.CriarRequisicao(String.Format(urlConsultaMunicipio, codigoMunicipio,
                                                             codigoServicoNacionalFormatado,
                                                             dataCompetencia.ToString("yyyy-MM-dd")),
                                               TipoMetodo.GET,
                                               TipoContent.JSON)
                response = Me.ExecutarRequest(routeinfo, Nothing, False, certificado)

                result = Me.JsonDeserializar(Of Dictionary(Of String, Object))(response.Resposta)

                ' True only when "aliquotas" is present and deserialized as Nothing. A missing key
                ' or any non-null value gives False, which is the reverse of the test in
                ' MunicipioTemConvenioNacional.
                ResultadoConsulta = result.ContainsKey("aliquotas") AndAlso result("aliquotas") Is Nothing
            Catch ex As Exception
                Throw
            End Try

            Return ResultadoConsulta
        End Function

        Public Function MunicipioTemCadastroCNC(codigoMunicipio As String,
                                                inscricaoEmitente As String,
                                                Optional certificado As X509Certificate2 = Nothing) As Boolean

            Dim urlConsultaMunicipio = $"{If(_emHomologacao, "https://adn.producaorestrita.nfse.gov.br", "https://adn.nfse.gov.br")}" & "/cnc/consulta/cad"
            Dim response As ApiResponse
            Dim routeinfo As ApiMethodRoute
            Dim result As Dictionary(Of String, Object)
            Dim RetornoConsulta As Boolean

            Try
                routeinfo = Me.CriarRequisicao(urlConsultaMunicipio, TipoMetodo.GET, TipoContent.JSON)
                ' The municipality code and the issuer's federal registration go as query
                ' parameters rather than as path segments.
                routeinfo.QueryParameter.Add("codMunicipio", codigoMunicipio)
                routeinfo.QueryParameter.Add("inscricaoFederal", inscricaoEmitente)
                response = Me.ExecutarRequest(routeinfo, Nothing, False, certificado)

                result = Me.JsonDeserializar(Of Dictionary(Of String, Object))(response.Resposta)

                ' Compares the returned text with the enum member's name. It is True only when the
                ' value reads exactly "DOCUMENTOS_LOCALIZADOS", and False when the key is absent.
                RetornoConsulta = result.ContainsKey("StatusProcessamento") AndAlso result("StatusProcessamento") = StatusProcessamento.DOCUMENTOS_LOCALIZADOS.ToString
            Catch ex As Exception
                Throw
            End Try

            Return RetornoConsulta
        End Function

        Public Function MunicipioTemConvenioNacional(codigoMunicipioIncidencia As String,
                                                Optional certificado As X509Certificate2 = Nothing) As Boolean

            ' Unlike the aliquota query, this URL interpolates the municipality code directly into
            ' the path.
            Dim urlConsultaMunicipio = $"{If(_emHomologacao, "https://adn.producaorestrita.nfse.gov.br", "https://adn.nfse.gov.br")}/parametrizacao/{codigoMunicipioIncidencia}/convenio"
            Dim response As ApiResponse
            Dim result As Dictionary(Of String, Object)
            Dim retornoConsulta As Boolean
            Dim routeinfo As ApiMethodRoute

            Try
                routeinfo = Me.CriarRequisicao(urlConsultaMunicipio, TipoMetodo.GET, TipoContent.JSON)
                response = Me.ExecutarRequest(routeinfo, Nothing, False, certificado)

                result = Me.JsonDeserializar(Of Dictionary(Of String, Object))(response.Resposta)

                ' A present, non-null "parametrosConvenio" means an agreement exists; a missing
                ' key or a null value returns False.
                retornoConsulta = result.ContainsKey("parametrosConvenio") AndAlso result("parametrosConvenio") IsNot Nothing

            Catch ex As Exception
                Throw
            End Try

            Return retornoConsulta
        End Function

        Private Function FormatarCodigoServicoNacional(codigoServicoNacional As String) As String
            ' Verifica se o código tem exatamente 6 caracteres e formata com pontos
            If Not String.IsNullOrEmpty(codigoServicoNacional) AndAlso codigoServicoNacional.Length = 6 Then
                ' Splits six characters into pairs, so "123456" becomes "12.34.56". Codes of any
                ' other length, including ones that already have dots, are returned untouched.
                Return $"{codigoServicoNacional.Substring(0, 2)}.{codigoServicoNacional.Substring(2, 2)}.{codigoServicoNacional.Substring(4, 2)}"
            End If

            Return codigoServicoNacional
        End Function

        ''' <summary>
        ''' The defaults of GET and JSON are never relied on here, because every caller passes both.
        ''' </summary>
        Private Function CriarRequisicao(rota As String, Optional metodo As TipoMetodo = TipoMetodo.GET,
                                         Optional tipoConteudo As TipoContent = TipoContent.JSON) As ApiMethodRoute
            Dim apiMethod = New ApiMethodRoute(metodo, tipoConteudo, rota) With {
                .UserAgent = _USER_AGENT
            }

            Return apiMethod
        End Function

    End Class
End Namespace
