' Wraps the Espelho endpoints of a remote HTTP API, with one public method per endpoint, on top of
' the UAUApiServRequest base, which gets the server URI and token from the constructor. Every
' method follows the same order. It points the inherited Resource at the endpoint path, copies its
' arguments into a matching request model, attaches that model as the JSON body, then passes the
' instance itself to req.Execute. Only a 200 status counts as success, and its content becomes a
' DataSet, a Double or a String. Any other status becomes a WebApiException built from the
' response. Resource is overwritten on every call before Execute, so a path set by one method
' never carries over to the next.
Imports System.Net
Imports RestSharp
Imports UAUApi.Models
Imports Newtonsoft.Json
Imports UAUApi.Models.Espelho

Namespace wsEspelho
''' <summary>
''' An instance is tied to one server URI and token through the base constructor. Each method call
''' changes only the endpoint path and the JSON body before executing.
''' </summary>
Public Class Espelho
    Inherits UAUApiServRequest

    ''' <summary>
    ''' Hands the server URI and token straight to the base constructor; nothing else is set up
    ''' here.
    ''' </summary>
    Sub New(URIApiServer As String, token As String)
        MyBase.New(URIApiServer, token)
    End Sub

    ''' <summary>
    ''' Sends the four strings unchanged as campos_person, ordena_person, where_campos and
    ''' status_per, with no checks on this side. The server decides what they mean, and a 200 body
    ''' is read back as a serialized DataSet.
    ''' </summary>
    Public Function BuscaDadosEspelho(strCamposPerson As String, strOrdenaPerson As String, strWhereCampos As String, strStatusPer As String) As DataSet
        Dim resp As RestResponse
        Dim _resp As DataSet
        Try
            resp = Nothing
            ' Written on every call, so the path always matches this method even when the same
            ' instance last ran a different endpoint.
            MyBase.Resource = "Espelho\BuscaDadosEspelho"
            Dim _req As New BuscaDadosEspelhoRequest
            _req.campos_person = strCamposPerson
            _req.ordena_person = strOrdenaPerson
            _req.where_campos = strWhereCampos
            _req.status_per = strStatusPer
            MyBase.AddJsonBody(_req)
            ' Execute receives this instance, carrying the Resource and body set just above. Only
            ' the StatusCode and Content of its result are read afterwards.
            resp = req.Execute(Me)
            ' Only exactly 200 counts as success. A 201 or 204, for example, falls to the Else
            ' branch and throws even if the body holds data.
            If resp.StatusCode = HttpStatusCode.OK Then
                ' DeserializeDataSet is the project helper used for every DataSet result in this
                ' class, instead of calling JsonConvert directly.
                _resp = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                ' The exception is built from the failed response object itself, so whatever
                ' CriarException extracts from it reaches the caller.
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            ' The bare Throw rethrows the original exception with its stack trace intact. Callers
            ' therefore get the WebApiException from the Else branch, or whatever Execute or
            ' deserialization raised, unchanged.
            Throw
        End Try
        ' Reached only after a 200 response, because every other path has thrown, so _resp has
        ' always been assigned at this point.
        Return _resp
    End Function

    ''' <summary>
    ''' Keys the lookup by an Int16 company, an Int32 product and a string obra code. The request
    ''' and error flow is the same as in BuscaDadosEspelho.
    ''' </summary>
    Public Function ConsultarUnidadePorChaveEObra(Empresa As Int16, Produto As Int32, Obra As String) As DataSet
        Dim resp As RestResponse
        Dim _resp As DataSet
        Try
            resp = Nothing
            MyBase.Resource = "Espelho\ConsultarUnidadePorChaveEObra"
            Dim _req As New ConsultarUnidadePorChaveEObraRequest
            _req.empresa = Empresa
            _req.produto = Produto
            _req.obra = Obra
            MyBase.AddJsonBody(_req)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                _resp = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            Throw
        End Try
        Return _resp
    End Function

    ''' <summary>
    ''' Unlike the Int16 company used by most methods here, empresa is an Int32 and is copied into
    ''' the request model as such.
    ''' </summary>
    Public Function ConsultarProdutosComPersonalizacao(empresa As Int32, obra As String) As DataSet
        Dim resp As RestResponse
        Dim _resp As DataSet
        Try
            resp = Nothing
            MyBase.Resource = "Espelho\ConsultarProdutosComPersonalizacao"
            Dim _req As New ConsultarProdutosComPersonalizacaoRequest
            _req.empresa = empresa
            _req.obra = obra
            MyBase.AddJsonBody(_req)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                _resp = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            Throw
        End Try
        Return _resp
    End Function

    ''' <summary>
    ''' Packs twelve arguments into one request model, field by field. The two enum arguments and
    ''' the date go in as typed values, and their JSON form is left to the serializer behind
    ''' AddJsonBody.
    ''' </summary>
    Public Function ConsultarPersonalizacoesComPrecos(strUsuario As String,
                                                      shNumEmpresa As Short,
                                                      intNumProduto As Int32,
                                                      strCodObra As String,
                                                      NumPersonalizacao As Int32,
                                                      blnConsultarApenasNAOVendidos As Boolean,
                                                      TipoContrato As EnumTipoContratoUnidade,
                                                      dtDataTabelaPreco As Date,
                                                      CamposPerson As String,
                                                      StatusPerson As String,
                                                      NumEspelho As Int32,
                                                      TipoContratoGrafico As EnumFiltroGraficoTipoContrato) As DataSet
        Dim resp As RestResponse
        Dim _resp As DataSet
        Try
            resp = Nothing
            MyBase.Resource = "Espelho\ConsultarPersonalizacoesComPrecos"
            Dim _req As New ConsultarPersonalizacoesComPrecosRequest
            _req.usuario = strUsuario
            _req.empresa = shNumEmpresa
            _req.num_produto = intNumProduto
            _req.cod_obra = strCodObra
            _req.num_personalizacao = NumPersonalizacao
            ' The flag is only forwarded. Any restriction to unsold units is applied by the
            ' endpoint, since no filtering happens on this side.
            _req.consultarapenasnao_vendidos = blnConsultarApenasNAOVendidos
            _req.tipo_contrato = TipoContrato
            _req.datatabela_preco = dtDataTabelaPreco
            _req.campos_person = CamposPerson
            _req.status_person = StatusPerson
            _req.num_espelho = NumEspelho
            _req.tipocontrato_grafico = TipoContratoGrafico
            MyBase.AddJsonBody(_req)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                _resp = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            Throw
        End Try
        Return _resp
    End Function

    ''' <summary>
    ''' Sends company, product, personalization number and seller code as empresa, num_prod, num_per
    ''' and vendedor, and returns the reply DataSet.
    ''' </summary>
    Public Function ConsultarReservaVendedor(Empresa As Int16, NumProd As Int32, NumPer As Int32, Vendedor As Int32) As DataSet
        Dim resp As RestResponse
        Dim _resp As DataSet
        Try
            resp = Nothing
            MyBase.Resource = "Espelho\ConsultarReservaVendedor"
            Dim _req As New ConsultarReservaVendedorRequest
            _req.empresa = Empresa
            _req.num_prod = NumProd
            _req.num_per = NumPer
            _req.vendedor = Vendedor
            MyBase.AddJsonBody(_req)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                _resp = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            Throw
        End Try
        Return _resp
    End Function

    ''' <summary>
    ''' Takes the same company, product and personalization keys as ConsultarReservaVendedor,
    ''' without the seller.
    ''' </summary>
    Public Function ConsultarDadosEntregaPersonalizacao(Empresa As Int16, NumProd As Int32, NumPer As Int32) As DataSet
        Dim resp As RestResponse
        Dim _resp As DataSet
        Try
            resp = Nothing
            MyBase.Resource = "Espelho\ConsultarDadosEntregaPersonalizacao"
            Dim _req As New ConsultarDadosEntregaPersonalizacaoRequest
            _req.empresa = Empresa
            _req.num_prod = NumProd
            _req.num_per = NumPer
            MyBase.AddJsonBody(_req)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                _resp = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            Throw
        End Try
        Return _resp
    End Function

    ''' <summary>
    ''' Returns a single Double instead of a DataSet. Several parameters are renamed on the way into
    ''' the model (produto becomes codProduto, numPerson becomes numeroPerson), and porcPrecoMinimo
    ''' is sent without any scaling.
    ''' </summary>
    Public Function RetornarMenorPrecoPerson(tipoContrato As EnumTipoContratoUnidade,
                                             produto As Int32,
                                             categoriaPreco As String,
                                             numPerson As Int32,
                                             empresa As Int16,
                                             dataCategPrecoProd As Date,
                                             porcPrecoMinimo As Double) As Double
        Dim resp As RestResponse
        Dim _resp As Double
        Try
            resp = Nothing
            MyBase.Resource = "Espelho\RetornarMenorPrecoPerson"
            Dim _req As New RetornarMenorPrecoPersonRequest
            _req.tipoContrato = tipoContrato
            _req.codProduto = produto
            _req.codCategPreco = categoriaPreco
            _req.numeroPerson = numPerson
            _req.empresa = empresa
            _req.dataCategPrecoProduto = dataCategPrecoProd
            _req.porcPrecoMinimo = porcPrecoMinimo
            MyBase.AddJsonBody(_req)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                ' The raw content is parsed as a JSON number; for example, a body of 1250.5 yields
                ' 1250.5.
                _resp = JsonConvert.DeserializeObject(Of Double)(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            Throw
        End Try
        Return _resp
    End Function

    ''' <summary>
    ''' Sends only the given user name, as usuario_logado.
    ''' </summary>
    Public Function ConsultarEspelhosVenda(usuarioLogado As String) As DataSet
        Dim resp As RestResponse
        Dim _resp As DataSet
        Try
            resp = Nothing
            MyBase.Resource = "Espelho\ConsultarEspelhosVenda"
            Dim _req As New ConsultarEspelhosVendaRequest
            _req.usuario_logado = usuarioLogado
            MyBase.AddJsonBody(_req)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                _resp = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            Throw
        End Try
        Return _resp
    End Function

    ''' <summary>
    ''' Uses the same three keys as AtualizarDataImgUauWeb, so one set of company, product and
    ''' espelho values can drive both calls.
    ''' </summary>
    Public Function ConsultarConfigEspelhosVenda(numEmpresa As Int16, numProduto As Int32, numEspelho As Int32) As DataSet
        Dim resp As RestResponse
        Dim _resp As DataSet
        Try
            resp = Nothing
            MyBase.Resource = "Espelho\ConsultarConfigEspelhosVenda"
            Dim _req As New ConsultarConfigEspelhosVendaRequest
            _req.empresa = numEmpresa
            _req.num_produto = numProduto
            _req.num_espelho = numEspelho
            MyBase.AddJsonBody(_req)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                _resp = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            Throw
        End Try
        Return _resp
    End Function

    ''' <summary>
    ''' No content is read, so the only observable result of this method is whether it throws.
    ''' </summary>
    Public Sub AtualizarDataImgUauWeb(numEmpresa As Int16, numProduto As Int32, numEspelho As Int32)
        Dim resp As RestResponse
        Try
            resp = Nothing
            MyBase.Resource = "Espelho\AtualizarDataImgUauWeb"
            Dim _req As New AtualizarDataImgUauWebRequest
            _req.empresa = numEmpresa
            _req.num_produto = numProduto
            _req.num_espelho = numEspelho
            MyBase.AddJsonBody(_req)
            resp = req.Execute(Me)
            ' Any status other than 200 raises, even when the body is empty.
            If resp.StatusCode <> HttpStatusCode.OK Then
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Every key is passed as a string here, including company and product, which other methods
    ''' take as numbers.
    ''' </summary>
    Public Function ConsultarClienteUnid(empresa As String, obra As String, codProd As String, codPerson As String, usuarioLogado As String) As String
        Dim resp As RestResponse
        Dim _resp As String
        Try
            resp = Nothing
            MyBase.Resource = "Espelho\ConsultarClienteUnid"
            Dim _req As New ConsultarClienteUnidRequest
            _req.empresa = empresa
            _req.obra = obra
            _req.cod_prod = codProd
            _req.cod_person = codPerson
            _req.usuario_logado = usuarioLogado
            MyBase.AddJsonBody(_req)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                ' The body must be a JSON string literal: content "ABC" in quotes yields ABC, and
                ' a literal null yields Nothing.
                _resp = JsonConvert.DeserializeObject(Of String)(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            Throw
        End Try
        Return _resp
    End Function

    ''' <summary>
    ''' tipoContrato and vendido are plain Int32 values here, not the enum or Boolean used
    ''' elsewhere, and are sent as they are. The result is decoded as a string, not a number.
    ''' </summary>
    Public Function CalculoVGV(empresa As Int32, codProd As Int32, numPer As Int32, tipoContrato As Int32, vendido As Int32, precoMin As Double, quantid As Integer) As String
        Dim resp As RestResponse
        Dim _resp As String
        Try
            resp = Nothing
            MyBase.Resource = "Espelho\CalculoVGV"
            Dim _req As New CalculoVGVRequest
            _req.empresa = empresa
            _req.cod_prod = codProd
            _req.num_per = numPer
            _req.tipo_contrato = tipoContrato
            _req.vendido = vendido
            _req.preco_min = precoMin
            _req.quantid = quantid
            MyBase.AddJsonBody(_req)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                _resp = JsonConvert.DeserializeObject(Of String)(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            Throw
        End Try
        Return _resp
    End Function

    ''' <summary>
    ''' The whole CamposCustom object is nested in the request as campos_custom, and the reply is
    ''' decoded as a string.
    ''' </summary>
    Public Function AtualizarCamposCustomizados(camposCustom As CamposCustom) As String
        Dim resp As RestResponse
        Dim _resp As String
        Try
            resp = Nothing
            MyBase.Resource = "Espelho\AtualizarCamposCustomizados"
            Dim _req As New AtualizarCamposCustomizadosRequest
            _req.campos_custom = camposCustom
            MyBase.AddJsonBody(_req)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                _resp = JsonConvert.DeserializeObject(Of String)(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            Throw
        End Try
        Return _resp
    End Function

    ''' <summary>
    ''' where is forwarded word for word. retornaVenda only sets retorna_venda and does not change
    ''' how the reply is parsed, which is always as a DataSet.
    ''' </summary>
    Public Function BuscaUnidadesDeAcordoComWhere(where As String,
                                                  retornaVenda As Boolean) As DataSet
        Dim resp As RestResponse
        Dim _resp As DataSet
        Try
            resp = Nothing
            MyBase.Resource = "Espelho\BuscaUnidadesDeAcordoComWhere"
            Dim _req As New BuscaUnidadesDeAcordoComWhereRequest
            _req.where = where
            _req.retorna_venda = retornaVenda
            MyBase.AddJsonBody(_req)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                ' Parsed the same way whether or not retornaVenda was set.
                _resp = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            Throw
        End Try
        Return _resp
    End Function

End Class

End Namespace
