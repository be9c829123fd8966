' Wraps the server's Terreno endpoints as synchronous calls. Each public method puts an endpoint
' name in Resource, copies its arguments into a typed request model, attaches that model as the
' JSON body and executes this same instance through req. Because the object passes itself to
' Execute, Resource and the body are state held on the instance and set afresh by each method, so
' overlapping calls on one instance would share that state. Only HTTP 200 counts as success. Its
' content becomes a Boolean, Integer, String, OfertaTerreno or, through JsonConvertCustom, a
' DataSet. Every other status becomes the exception built by WebApiException.CriarException.
Imports Newtonsoft.Json
Imports RestSharp
Imports System.Net
Imports UAUApi.Models
Imports Dradevio.Utils

Namespace wsTerreno

    ''' <summary>
    ''' Every method follows the same four steps (route, model, execute, deserialize), so a new
    ''' endpoint is added by copying one and changing the Resource text, the request type and the
    ''' deserialization target.
    ''' </summary>
    Public Class Terreno
        Inherits UAUApiServRequest

        ''' <summary>
        ''' URIApiServer and token are handed unchanged to the UAUApiServRequest constructor, and
        ''' this class keeps no copy of its own.
        ''' </summary>
        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Sends the whole OfertaTerreno with the user name and the current mensagemRetorno text,
        ''' then returns the Boolean the server writes as the body: content true gives True, false
        ''' gives False.
        ''' </summary>
        Public Function ExcluirPropostaDoTerreno(ByVal infoProposta As UAUApi.Models.Terreno.OfertaTerreno, ByVal usuarioLogado As String, ByRef mensagemRetorno As String) As Boolean
            Dim resp As RestResponse = Nothing
            Try
                ' The route text must match the endpoint on the server character for character,
                ' separator included; a mismatch shows up as a non-200 status below.
                Me.Resource = "Terreno\ExcluirPropostaDoTerreno"
                ' A new model is built on each call, so no field value carries over from an
                ' earlier call on this instance.
                Dim request As New UAUApi.Models.Terreno.ExcluirPropostaDoTerrenoRequest
                With request
                    .info_proposta = infoProposta
                    .usuario_logado = usuarioLogado
                    ' The incoming text of mensagemRetorno is copied into the body like any other
                    ' field.
                    .mensagem_retorno = mensagemRetorno
                End With
                ' Attaches the populated model as the JSON body of this instance, which the next
                ' line sends.
                Me.AddJsonBody(request)
                ' Execute is synchronous and receives Me, so the Resource and body just set on
                ' this object are what goes over the wire; RestSharp normally reports a transport
                ' failure as a response rather than an exception, so that case also reaches the
                ' non-200 branch.
                resp = Me.req.Execute(Me)
                ' Only 200 is success: a 201 or 204, for example, takes the error branch just as a
                ' 400 or 500 does.
                If resp.StatusCode = HttpStatusCode.OK Then
                    Dim result = JsonConvert.DeserializeObject(Of Boolean)(resp.Content)
                    Return result
                Else
                    ' CriarException receives the full response object and builds from it the
                    ' exception that is thrown here.
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                ' Throw without an argument rethrows the same exception with its original stack
                ' trace, so failures from Execute, deserialization or CriarException reach the
                ' caller unchanged.
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Same request shape as ExcluirPropostaDoTerreno but on the GravarPropostaDoTerreno route,
        ''' and the success body is read as an Integer: content 17 returns 17.
        ''' </summary>
        Public Function GravarPropostaDoTerreno(ByVal infoProposta As UAUApi.Models.Terreno.OfertaTerreno, ByVal usuarioLogado As String, ByRef mensagemRetorno As String) As Integer
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "Terreno\GravarPropostaDoTerreno"
                Dim request As New UAUApi.Models.Terreno.GravarPropostaDoTerrenoRequest
                With request
                    .info_proposta = infoProposta
                    .usuario_logado = usuarioLogado
                    .mensagem_retorno = mensagemRetorno
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    ' A number beyond Integer.MaxValue (2147483647), such as 3000000000, cannot
                    ' fit and makes DeserializeObject throw, which the Catch passes on.
                    Dim result = JsonConvert.DeserializeObject(Of Integer)(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Sends the key pair CodigoTerreno and CodigoProposta, both as text, and returns the
        ''' content as a DataSet; ConsultarInfoPropostaTerrenoPorChave takes the same key but
        ''' returns a typed OfertaTerreno.
        ''' </summary>
        Public Function ConsultarPropostaTerrenoPorChave(ByVal CodigoTerreno As String, ByVal CodigoProposta As String) As DataSet
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "Terreno\ConsultarPropostaTerrenoPorChave"
                Dim request As New UAUApi.Models.Terreno.ConsultarPropostaTerrenoPorChaveRequest
                With request
                    .codigo_terreno = CodigoTerreno
                    ' numero_proposta is filled from a String here, while ValidarPropostaAprovada
                    ' fills a field of the same name from an Integer.
                    .numero_proposta = CodigoProposta
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    ' DeserializeDataSet turns the content into the returned DataSet, and anything
                    ' it raises propagates through the Catch.
                    Dim result = JsonConvertCustom.DeserializeDataSet(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Deserializes the 200 body straight into OfertaTerreno, the same type that
        ''' GravarPropostaDoTerreno and ExcluirPropostaDoTerreno send, so an object fetched here can
        ''' be passed to either of them.
        ''' </summary>
        Public Function ConsultarInfoPropostaTerrenoPorChave(ByVal CodigoTerreno As String, ByVal CodigoProposta As String) As UAUApi.Models.Terreno.OfertaTerreno
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "Terreno\ConsultarInfoPropostaTerrenoPorChave"
                Dim request As New UAUApi.Models.Terreno.ConsultarInfoPropostaTerrenoPorChaveRequest
                With request
                    .codigo_terreno = CodigoTerreno
                    .numero_proposta = CodigoProposta
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    ' A body of JSON null yields Nothing rather than an exception, so callers must
                    ' check the result before using it.
                    Dim result = JsonConvert.DeserializeObject(Of UAUApi.Models.Terreno.OfertaTerreno)(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Returns the server's Boolean for the key CodigoTerreno (text) plus CodigoProposta
        ''' (Integer), sending the current mensagemRetorno text alongside.
        ''' </summary>
        Public Function ValidarPropostaAprovada(ByVal CodigoTerreno As String, ByVal CodigoProposta As Integer, ByRef mensagemRetorno As String) As Boolean
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "Terreno\ValidarPropostaAprovada"
                Dim request As New UAUApi.Models.Terreno.ValidarPropostaAprovadaRequest
                With request
                    .codigo_terreno = CodigoTerreno
                    .numero_proposta = CodigoProposta
                    .mensagem_retorno = mensagemRetorno
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    Dim result = JsonConvert.DeserializeObject(Of Boolean)(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Sends the single field codigoterreno_orig and returns the DataSet the server builds for
        ''' that code.
        ''' </summary>
        Public Function ConsultarDesmembramentosPorCodigoTerrenoOrigem(ByVal CodigoTerrenoOrig As String) As DataSet
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "Terreno\ConsultarDesmembramentosPorCodigoTerrenoOrigem"
                Dim request As New UAUApi.Models.Terreno.ConsultarDesmembramentosPorCodigoTerrenoOrigemRequest
                With request
                    .codigoterreno_orig = CodigoTerrenoOrig
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    Dim result = JsonConvertCustom.DeserializeDataSet(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Single-key DataSet query; the Resource text and the request type must keep exactly the
        ''' spelling the server route uses.
        ''' </summary>
        Public Function ConsultarCoordendasPorCodigoTerreno(ByVal CodigoTerreno As String) As DataSet
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "Terreno\ConsultarCoordendasPorCodigoTerreno"
                Dim request As New UAUApi.Models.Terreno.ConsultarCoordendasPorCodigoTerrenoRequest
                With request
                    .codigo_terreno = CodigoTerreno
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    Dim result = JsonConvertCustom.DeserializeDataSet(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Returns as a DataSet what the server holds for the land code; VincularArquivoAoTerreno
        ''' adds entries one call at a time.
        ''' </summary>
        Public Function ConsultarArquivosVinculadosAoTerrenoPorCodigoTerr(ByVal CodigoTerreno As String) As DataSet
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "Terreno\ConsultarArquivosVinculadosAoTerrenoPorCodigoTerr"
                Dim request As New UAUApi.Models.Terreno.ConsultarArquivosVinculadosAoTerrenoPorCodigoTerrRequest
                With request
                    .codigo_terreno = CodigoTerreno
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    Dim result = JsonConvertCustom.DeserializeDataSet(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Puts the file inside the JSON body rather than adding it as a separate file part, so the
        ''' whole byte array is held in memory and serialized into one request together with
        ''' nomeArquivo, CodigoTerreno and usuario.
        ''' </summary>
        Public Function VincularArquivoAoTerreno(ByVal arquivo As Byte(), ByVal nomeArquivo As String, ByVal CodigoTerreno As String, ByVal usuario As String) As String
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "Terreno\VincularArquivoAoTerreno"
                Dim request As New UAUApi.Models.Terreno.VincularArquivoAoTerrenoRequest
                With request
                    .arquivo = arquivo
                    .nome_arquivo = nomeArquivo
                    .codigo_terreno = CodigoTerreno
                    .usuario = usuario
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    ' The body must be a JSON string literal: content "abc" in quotes yields abc,
                    ' while unquoted text fails to parse and throws.
                    Dim result = JsonConvert.DeserializeObject(Of String)(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' The only query in this class keyed by a single Integer; the code goes out as
        ''' codigo_agenciador and the result comes back as a DataSet.
        ''' </summary>
        Public Function ConsultarTerrenoPorCodigoAgenciador(ByVal CodigoAgenciador As Integer) As DataSet
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "Terreno\ConsultarTerrenoPorCodigoAgenciador"
                Dim request As New UAUApi.Models.Terreno.ConsultarTerrenoPorCodigoAgenciadorRequest
                With request
                    .codigo_agenciador = CodigoAgenciador
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    Dim result = JsonConvertCustom.DeserializeDataSet(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' A non-200 status raises an exception rather than returning False, so False can only come
        ''' from a 200 body that reads false.
        ''' </summary>
        Public Function ExisteTerrenoComEsteCodigo(ByVal CodigoTerreno As String) As Boolean
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "Terreno\ExisteTerrenoComEsteCodigo"
                Dim request As New UAUApi.Models.Terreno.ExisteTerrenoComEsteCodigoRequest
                With request
                    .codigo_terreno = CodigoTerreno
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    Dim result = JsonConvert.DeserializeObject(Of Boolean)(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Same single-key DataSet shape as the other ConsultarXPorCodigoTerreno-style queries;
        ''' only the Resource text and the request type differ.
        ''' </summary>
        Public Function ConsultarTerrenoPorCodigo(ByVal CodigoTerreno As String) As DataSet
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "Terreno\ConsultarTerrenoPorCodigo"
                Dim request As New UAUApi.Models.Terreno.ConsultarTerrenoPorCodigoRequest
                With request
                    .codigo_terreno = CodigoTerreno
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    Dim result = JsonConvertCustom.DeserializeDataSet(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Sends only the land code, whereas ConsultarPropostaTerrenoPorChave also sends a proposal
        ''' number; the result is the server's DataSet.
        ''' </summary>
        Public Function ConsultarPropostaPorCodigoTerreno(ByVal CodigoTerreno As String) As DataSet
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "Terreno\ConsultarPropostaPorCodigoTerreno"
                Dim request As New UAUApi.Models.Terreno.ConsultarPropostaPorCodigoTerrenoRequest
                With request
                    .codigo_terreno = CodigoTerreno
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    Dim result = JsonConvertCustom.DeserializeDataSet(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Sends every field in one GravarTerrenoRequest and returns the String the server writes
        ''' back. All 39 arguments are positional and many share a type, so swapping AreaPrivativa
        ''' and AreaApp, or NumLogradouro and NumBairro, still compiles without warning; named
        ''' arguments at the call site avoid such mix-ups.
        ''' </summary>
        Public Function GravarTerreno(ByVal LoginUsuario As String, _
                                      ByVal CodTerreno As String, _
                                      ByVal DescTerreno As String, _
                                      ByVal CodZoneamento As String, _
                                      ByVal CoefZoneamento As Double, _
                                      ByVal TipoArea As Byte, _
                                      ByVal AreaTotal As Double, _
                                      ByVal UnidAreaTotal As String, _
                                      ByVal AreaPrivativa As Double, _
                                      ByVal AreaApp As Double, _
                                      ByVal TamMinLote As Double, _
                                      ByVal UnidTamMinLote As String, _
                                      ByVal QtdeLote As Integer, _
                                      ByVal ValorMedioLote As Double, _
                                      ByVal NumHabitantes As Double, _
                                      ByVal RendaPerCapita As Double, _
                                      ByVal NumLogradouro As Integer, _
                                      ByVal NumEnderecoLogr As String, _
                                      ByVal NumBairro As Integer, _
                                      ByVal Referencia As String, _
                                      ByVal InfraEstruturaLocal As String, _
                                      ByVal NumVtWf As Integer, _
                                      ByVal CodResponsavel As Integer, _
                                      ByVal Anexo As Double, _
                                      ByVal ValorVGV As Double, _
                                      ByVal CodigoCateg As String, _
                                      ByVal AreaSaldo As Double, _
                                      ByVal CodCorretor As Integer, _
                                      ByVal StatusArea As Byte, _
                                      ByVal CodigoOrigem As String, _
                                      ByVal DescDetalhadaTerreno As String, _
                                      ByVal OrigemCad As Integer, _
                                      ByVal Coordenadas As String()(), _
                                      ByVal Endereco As String, _
                                      ByVal Bairro As String, _
                                      ByVal Cidade As String, _
                                      ByVal UF As String, _
                                      ByVal Cep As String, _
                                      ByRef msgRetorno As String) As String
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "Terreno\GravarTerreno"
                Dim request As New UAUApi.Models.Terreno.GravarTerrenoRequest
                With request
                    .login_usuario = LoginUsuario
                    .cod_terreno = CodTerreno
                    .desc_terreno = DescTerreno
                    .cod_zoneamento = CodZoneamento
                    .coef_zoneamento = CoefZoneamento
                    ' TipoArea, and StatusArea further down, are Byte, so these codes are limited
                    ' to 0 through 255.
                    .tipo_area = TipoArea
                    .area_total = AreaTotal
                    .unidarea_total = UnidAreaTotal
                    .area_privativa = AreaPrivativa
                    .area_app = AreaApp
                    .tammin_lote = TamMinLote
                    .unidtammin_lote = UnidTamMinLote
                    .qtde_lote = QtdeLote
                    .valormedio_lote = ValorMedioLote
                    .num_habitantes = NumHabitantes
                    .rendaper_capita = RendaPerCapita
                    .num_logradouro = NumLogradouro
                    .numendereco_logr = NumEnderecoLogr
                    .num_bairro = NumBairro
                    .referencia = Referencia
                    .infraestrutura_local = InfraEstruturaLocal
                    .numvt_wf = NumVtWf
                    .cod_responsavel = CodResponsavel
                    .anexo = Anexo
                    .valor_vg_v = ValorVGV
                    .codigo_categ = CodigoCateg
                    .area_saldo = AreaSaldo
                    .cod_corretor = CodCorretor
                    .status_area = StatusArea
                    .codigo_origem = CodigoOrigem
                    .descdetalhada_terreno = DescDetalhadaTerreno
                    .origem_cad = OrigemCad
                    ' The jagged String()() becomes a JSON array of arrays: {New String() {"a",
                    ' "b"}} is sent as [["a","b"]].
                    .coordenadas = Coordenadas
                    .endereco = Endereco
                    .bairro = Bairro
                    .cidade = Cidade
                    .u_f = UF
                    .cep = Cep
                    ' The incoming msgRetorno text travels as msg_retorno along with the record.
                    .msg_retorno = msgRetorno
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    ' As in VincularArquivoAoTerreno, the body must be a quoted JSON string, and
                    ' JSON null yields Nothing.
                    Dim result = JsonConvert.DeserializeObject(Of String)(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class

End Namespace
