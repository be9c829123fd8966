Imports System.Security.Cryptography.X509Certificates
Imports Talledex.UAU.Fiscal.WsReceberLoteEventos
Imports System.Web.Services.Protocols
Imports Talledex.UAU.Fiscal.WsConsultasReinf
Imports System.Xml
Imports Talledex.UAU.Api.Client.Core
Imports Talledex.UAU.Api.Client.Core.Servicos.RestSharp
Imports System.Net

Namespace EFDREINF.Comunicacao.ServicosEFDReinf

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ServicoEnvio
        Public Function EnviarLotes(lote As XmlDocument, Certificado As X509Certificate2, tipoAmbiente As Integer) As XmlElement

            Try
                Dim ws As New RecepcaoLoteReinf

                ' Only the value 1 selects production; 0, 2 or any other number falls through to
                ' pre-production.
                If tipoAmbiente = 1 Then
                    ws.Url = "https://reinf.receita.fazenda.gov.br/WsREINF/RecepcaoLoteReinf.svc"
                Else
                    ws.Url = "https://preprodefdreinf.receita.fazenda.gov.br/WsREINF/RecepcaoLoteReinf.svc"
                End If

                ' The client certificate added below authenticates the call; PreAuthenticate sends
                ' credentials on the first request instead of waiting for a challenge.
                ws.UseDefaultCredentials = True
                ws.SoapVersion = SoapProtocolVersion.Soap11
                ws.ClientCertificates.Add(Certificado)
                ws.PreAuthenticate = True

                Dim XMLRetorno As XmlElement
                ' The proxy receives the batch's root element, not the document, so an XML
                ' declaration is not part of what is sent.
                XMLRetorno = ws.ReceberLoteEventos(lote.DocumentElement)

                Return XMLRetorno
            Catch ex As Exception

                Throw ex
            End Try


        End Function

        Public Function EnviarConsulta(Certificado As X509Certificate2,
                                       tipoInscricaoContribuinte As Byte,
                                       numeroInscricaoContribuinte As String,
                                       numeroReciboFechamento As String, tipoAmbiente As Integer) As XmlElement

            Try
                Dim ws As New ConsultasReinf

                If tipoAmbiente = 1 Then
                    ws.Url = "https://reinf.receita.fazenda.gov.br/WsReinfConsultas/ConsultasReinf.svc"
                Else
                    ws.Url = "https://preprodefdreinf.receita.fazenda.gov.br/WsReinfConsultas/ConsultasReinf.svc"
                End If


                ws.UseDefaultCredentials = True
                ws.SoapVersion = SoapProtocolVersion.Soap11
                ws.ClientCertificates.Add(Certificado)
                ws.PreAuthenticate = True

                Dim XMLRetorno As XmlElement


                ' Asks for the closing result identified by the receipt number, for the given
                ' taxpayer inscription type and number.
                XMLRetorno = ws.ConsultaResultadoFechamento2099(tipoInscricaoContribuinte, numeroInscricaoContribuinte, numeroReciboFechamento)

                Return XMLRetorno
            Catch ex As Exception

                Throw ex
            End Try

        End Function

    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ServicoEnvioAssincrono
        Inherits ApiBase

        ''' <summary>
        ''' Passes an empty base address to ApiBase; each method here builds an absolute URL for its
        ''' route.
        ''' </summary>
        Sub New()
            MyBase.New(String.Empty)
        End Sub

        Public Function EnviarLotes(lote As XmlDocument, Certificado As X509Certificate2, tipoAmbiente As Integer, numLote As Integer) As XmlElement
            Dim rota As String
            Dim request As New ApiRequest
            Dim resposta As ApiResponse
            Dim result As XmlElement = Nothing
            ' Protocols are tried in this order. With only TLS 1.2 listed the loop runs once, and
            ' its first failure is wrapped and thrown.
            Dim lista As SecurityProtocolType() = {SecurityProtocolType.Tls12}

            Try

                If tipoAmbiente = 1 Then
                    rota = "https://reinf.receita.economia.gov.br/recepcao/lotes"
                Else
                    rota = "https://pre-reinf.receita.economia.gov.br/recepcao/lotes"
                End If

                Dim route As ApiMethodRoute = New ApiMethodRoute(Api.Client.Core.Enumeradores.TipoMetodo.POST, Api.Client.Core.Enumeradores.TipoContent.XML, rota)
                route.HeaderParameter.Add("Accept", "application/xml")

                ' The document's OuterXml, including any XML declaration node, becomes the request
                ' body.
                request.AddValorDefault(lote.OuterXml)

                For Each tipo As SecurityProtocolType In lista
                    Try
                        ' Applied before each attempt so that the request uses the protocol of
                        ' this iteration.
                        SetSecurityProtocol(tipo)
                        resposta = ExecutarRequest(route, request, False, Certificado)

                        If Not resposta.ExecucaoSucesso Then

                            ' A 500 status is reported with the batch number instead of the
                            ' server's message. Other failures carry the response's exception
                            ' message, and the catch below wraps both.
                            If resposta.StatusCode = 500 Then
                                Throw New Exception($"Erro ao processar o lote {numLote} no sistema da REINF.")
                            End If

                            Throw New Exception(resposta.MensagemException)
                        End If

                        result = resposta.DeserializarRespostaTipo(Of XmlElement)
                        Return result
                    Catch ex As Exception
                        ' A failure on any protocol but the last moves on to the next one. On the
                        ' last, the error, including the 500 message, is wrapped in a connection
                        ' error that keeps the original as inner exception.
                        If tipo <> lista.Last Then
                            Continue For
                        End If

                        Throw New Exception($"Não foi possível estabelecer conexão com nenhum protocolo. Último erro: {ex.Message}", ex)
                    End Try
                Next

                Return result
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Function ConsultarLotes(numProtocoloLote As String, Certificado As X509Certificate2, tipoAmbiente As Integer) As XmlElement
            Dim request As New ApiRequest
            Dim rota As String
            Dim resposta As ApiResponse
            Dim result As XmlElement = Nothing
            Dim lista As SecurityProtocolType() = {SecurityProtocolType.Tls12}

            Try

                If tipoAmbiente = 1 Then
                    rota = "https://reinf.receita.economia.gov.br/consulta/lotes/" & numProtocoloLote
                Else
                    rota = "https://pre-reinf.receita.economia.gov.br/consulta/lotes/" & numProtocoloLote
                End If

                ' A GET with no body. The Accept header asks for XML even though the route is
                ' declared with the JSON content type.
                Dim route As ApiMethodRoute = New ApiMethodRoute(Api.Client.Core.Enumeradores.TipoMetodo.GET, Api.Client.Core.Enumeradores.TipoContent.JSON, rota)
                route.HeaderParameter.Add("Accept", "application/xml")

                For Each tipo As SecurityProtocolType In lista
                    Try
                        SetSecurityProtocol(tipo)
                        resposta = ExecutarRequest(route, Nothing, False, Certificado)

                        If Not resposta.ExecucaoSucesso Then
                            Throw New Exception(resposta.MensagemException)
                        End If

                        result = resposta.DeserializarRespostaTipo(Of XmlElement)
                        ' Leaves the loop on success so result is returned below; if every attempt
                        ' fails, the catch has already thrown.
                        Exit For

                    Catch ex As Exception
                        If tipo <> lista.Last Then
                            Continue For
                        End If

                        Throw New Exception($"Não foi possível estabelecer conexão com nenhum protocolo. Último erro: {ex.Message}", ex)
                    End Try
                Next

                Return result
            Catch ex As Exception
                Throw ex
            End Try
        End Function
    End Class

End Namespace
