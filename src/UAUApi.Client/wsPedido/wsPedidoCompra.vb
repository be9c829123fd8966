' Wraps the PedidoCompra operations of a remote HTTP service as typed methods on one client object
' built from a server URI and a token. Each call follows the same path: it writes a route into
' Resource, copies its arguments into a request model, attaches that model with AddJsonBody and
' hands the whole object to req.Execute. A 200 OK reply is turned into the declared return type,
' through Newtonsoft.Json for scalars and model arrays, through JsonConvertCustom for DataSet and
' DataTable results, or handed back as raw text. Any other status is turned into an exception by
' WebApiException.CriarException. Because the route and body are written on the object just before
' Execute, setting them must come first, and calls made on one instance share that state.
Namespace wsPedido
    Partial Public Class wsPedidoCompra
        Inherits UAUApiServRequest

        ''' <summary>
        ''' Passes the server URI and the token unchanged to the UAUApiServRequest constructor and
        ''' adds nothing else, so the connection details every later call relies on are whatever the
        ''' base builds from these two values.
        ''' </summary>
        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary> 
        ''' Cria chamada do serviço AprovarPedidoCompraServicoApp da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="empresa"></param>
        ''' <param name="obra"></param>
        ''' <param name="servico"></param>
        ''' <param name="numPedido"></param>
        ''' <param name="mensagemRetorno"></param>
        ''' <param name="departamento"></param>
        ''' <param name="cargo"></param>
        ''' <param name="codJustificativa"></param>
        ''' <param name="obsJustificativa"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function AprovarPedidoCompraServicoApp(ByVal empresa As Integer, ByVal obra As String, ByVal servico As String, ByVal numPedido As Integer, ByRef mensagemRetorno As String, ByVal departamento As String, ByVal cargo As String, ByVal codJustificativa As Integer, ByVal obsJustificativa As String) As Boolean
            ' Sends the nine arguments one to one into AprovarPedidoCompraServicoAppRequest and
            ' reads the reply body as a JSON Boolean. The response variable is declared before the
            ' Try so that it exists for the whole method; it stays Nothing until Execute returns.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                ' Execute only receives Me, so the route has to be on the object before that call;
                ' the backslash form of the route is kept exactly as written here, and every
                ' method in this class uses the same PedidoCompra prefix.
                Resource = "PedidoCompra\AprovarPedidoCompraServicoApp"

                ' A new request model is built on each call, so field values from one approval
                ' cannot carry over into the next one made on the same client.
                Dim request As New UAUApi.Models.PedidoCompra.AprovarPedidoCompraServicoAppRequest()

                request.codigo_empresa = empresa
                request.codigo_obra = obra
                request.servico = servico
                request.num_pedido = numPedido
                ' mensagemRetorno is declared ByRef, but here its current text is only read into
                ' mensagem_retorno; this method makes no assignment to the parameter, so after the
                ' call the caller's variable holds what it passed in.
                request.mensagem_retorno = mensagemRetorno
                request.departamento = departamento
                request.cargo = cargo
                request.cod_justificativa = codJustificativa
                request.obs_justificativa = obsJustificativa
                ' Every field is filled before the model is attached, so the body carries all nine
                ' values whether the model is serialized when it is attached or later when Execute
                ' runs.
                AddJsonBody(request)
                ' The RestResponse is kept in response so the status check below can pick between
                ' deserializing the body and raising an error built from the same response.
                response = req.Execute(Me)

                ' Only exactly 200 counts as success here; other 2xx codes such as 201 or 204 fall
                ' into the Else branch and are raised as errors just like 400 or 500.
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    ' The body has to be a bare JSON literal: true returns True and false returns
                    ' False, while a JSON object such as one wrapping the flag in a property
                    ' cannot be read as Boolean and makes Newtonsoft throw.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    ' The whole RestResponse is handed to CriarException and whatever it returns
                    ' is thrown, so a failed HTTP call always ends in an exception and is never
                    ' reported to the caller as a False result.
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                ' Throw with no operand rethrows the caught exception with its original stack
                ' trace, so errors from Execute, from deserialization or from CriarException leave
                ' the method unchanged; the Catch adds no handling of its own.
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ConsultarInsumosPlanejamento da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="CodigoEmpresa"></param>
        ''' <param name="CodigoObra"></param>
        ''' <param name="MesIncidenciaPL"></param>
        ''' <param name="FiltroBuscaInsumo"></param>
        ''' <param name="ConsultaInsumoAgrupado"></param>
        ''' <param name="TipoG1G2"></param>
        ''' <param name="ComQtdeEstoque"></param>
        ''' <param name="contrato"></param>
        ''' <param name="itemContrato"></param>
        ''' <returns>DataSet</returns>
        ''' <remarks></remarks>
        Public Function ConsultarInsumosPlanejamento(ByVal CodigoEmpresa As Short, ByVal CodigoObra As String, ByVal MesIncidenciaPL As String, ByVal FiltroBuscaInsumo As String, ByVal ConsultaInsumoAgrupado As Boolean, ByVal TipoG1G2 As Byte, ByVal ComQtdeEstoque As Boolean, ByVal contrato As Integer, ByVal itemContrato As Integer) As DataSet
            ' Sends nine filter values and returns the reply as a DataSet. CodigoEmpresa is a
            ' Short, so the signature already limits the company code to the range from -32768 to
            ' 32767, and TipoG1G2 is a Byte limited to 0 through 255, while contrato and
            ' itemContrato are full Integers.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarInsumosPlanejamento"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarInsumosPlanejamentoRequest()

                request.codigo_empresa = CodigoEmpresa
                request.codigo_obra = CodigoObra
                ' MesIncidenciaPL is a String copied as is into mesincidenciap_l; no date parsing
                ' or format check happens in this method, so the text format is whatever the
                ' caller supplies.
                request.mesincidenciap_l = MesIncidenciaPL
                request.filtrobusca_insumo = FiltroBuscaInsumo
                request.consultainsumo_agrupado = ConsultaInsumoAgrupado
                request.tipo_g1_g2 = TipoG1G2
                request.comqtde_estoque = ComQtdeEstoque
                request.contrato = contrato
                request.item_contrato = itemContrato
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    ' DataSet replies go through JsonConvertCustom.DeserializeDataSet rather than
                    ' JsonConvert, and the tables and columns come entirely from the reply text;
                    ' nothing here checks that the columns a caller reads are present.
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ConsultarItensContratoVinculoPL da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="codEmpresa"></param>
        ''' <param name="codObra"></param>
        ''' <param name="codContrato"></param>
        ''' <param name="codProdPL"></param>
        ''' <param name="codContratoPL"></param>
        ''' <param name="codItemPL"></param>
        ''' <param name="codCompPL"></param>
        ''' <param name="codInsumoPL"></param>
        ''' <param name="itemContrato"></param>
        ''' <returns>DataSet</returns>
        ''' <remarks></remarks>
        Public Function ConsultarItensContratoVinculoPL(ByVal codEmpresa As Short, ByVal codObra As String, ByVal codContrato As Integer, ByVal codProdPL As Integer, ByVal codContratoPL As Integer, ByVal codItemPL As String, ByVal codCompPL As String, ByVal codInsumoPL As String, ByVal itemContrato As Integer) As DataSet
            ' Fills ConsultarItensContratoVinculoPLRequest from nine keys, three Integer codes and
            ' three String codes among them, and returns a DataSet. Compared with
            ' ConsultarVinculosContratoComPL below, this request also carries the obra and the
            ' contract item number.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarItensContratoVinculoPL"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarItensContratoVinculoPLRequest()

                request.codigo_empresa = codEmpresa
                request.codigo_obra = codObra
                request.cod_contrato = codContrato
                ' The request field names split the PL suffix as p_l, so codProdPL lands in
                ' codprodp_l, codContratoPL in codcontratop_l and so on; a new field added to this
                ' call has to follow the model's spelling, not the argument name.
                request.codprodp_l = codProdPL
                request.codcontratop_l = codContratoPL
                request.coditemp_l = codItemPL
                request.codcompp_l = codCompPL
                request.codinsumop_l = codInsumoPL
                request.item_contrato = itemContrato
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ConsultarVinculosContratoComPL da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="codEmpresa"></param>
        ''' <param name="codContrato"></param>
        ''' <param name="codProdPL"></param>
        ''' <param name="codContratoPL"></param>
        ''' <param name="codItemPL"></param>
        ''' <param name="codCompPL"></param>
        ''' <param name="codInsumoPL"></param>
        ''' <returns>DataSet</returns>
        ''' <remarks></remarks>
        Public Function ConsultarVinculosContratoComPL(ByVal codEmpresa As Short, ByVal codContrato As Integer, ByVal codProdPL As Integer, ByVal codContratoPL As Integer, ByVal codItemPL As String, ByVal codCompPL As String, ByVal codInsumoPL As String) As DataSet
            ' Takes the same contract and PL keys as ConsultarItensContratoVinculoPL but no obra
            ' and no contract item, so codigo_obra is never set on this request model; the company
            ' code is a Short, so it cannot exceed 32767.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarVinculosContratoComPL"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarVinculosContratoComPLRequest()

                request.codigo_empresa = codEmpresa
                request.cod_contrato = codContrato
                request.codprodp_l = codProdPL
                request.codcontratop_l = codContratoPL
                request.coditemp_l = codItemPL
                request.codcompp_l = codCompPL
                request.codinsumop_l = codInsumoPL
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ConsultarInsumosPlanejamentoPorInsumo da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="CodigoEmpresa"></param>
        ''' <param name="CodigoObra"></param>
        ''' <param name="MesIncidenciaPL"></param>
        ''' <param name="InsumoPedido"></param>
        ''' <param name="camposDeBusca"></param>
        ''' <param name="TipoG1G2"></param>
        ''' <param name="ContratoPL"></param>
        ''' <param name="ProdutoPl"></param>
        ''' <param name="CompPL"></param>
        ''' <param name="ItemPL"></param>
        ''' <returns>DataSet</returns>
        ''' <remarks></remarks>
        Public Function ConsultarInsumosPlanejamentoPorInsumo(ByVal CodigoEmpresa As Short, ByVal CodigoObra As String, ByVal MesIncidenciaPL As String, ByVal InsumoPedido As String, ByVal camposDeBusca As String, ByVal TipoG1G2 As Byte, ByVal ContratoPL As Integer, ByVal ProdutoPl As Integer, ByVal CompPL As String, ByVal ItemPL As String) As DataSet
            ' Ten arguments fill ConsultarInsumosPlanejamentoPorInsumoRequest and a DataSet comes
            ' back. The field names do not follow one pattern: ProdutoPl goes to produto_pl while
            ' ContratoPL, CompPL and ItemPL go to contratop_l, compp_l and itemp_l, so each new
            ' mapping has to be checked against the model.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarInsumosPlanejamentoPorInsumo"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarInsumosPlanejamentoPorInsumoRequest()

                request.codigo_empresa = CodigoEmpresa
                request.codigo_obra = CodigoObra
                request.mesincidenciap_l = MesIncidenciaPL
                request.insumo_pedido = InsumoPedido
                ' camposDeBusca is a free String passed without any change into camposde_busca;
                ' this method does not split, validate or trim it, so the caller's text is what
                ' the service receives.
                request.camposde_busca = camposDeBusca
                request.tipo_g1_g2 = TipoG1G2
                request.contratop_l = ContratoPL
                request.produto_pl = ProdutoPl
                request.compp_l = CompPL
                request.itemp_l = ItemPL
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ValidarFiltroConsultaInsumosPlanejamento da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="CodigoEmpresa"></param>
        ''' <param name="CodigoObra"></param>
        ''' <param name="MesIncidenciaPL"></param>
        ''' <returns>String[]</returns>
        ''' <remarks></remarks>
        Public Function ValidarFiltroConsultaInsumosPlanejamento(ByVal CodigoEmpresa As Short, ByVal CodigoObra As String, ByVal MesIncidenciaPL As String) As String()
            ' Uses the same three keys, with the same request field names, as the first three
            ' arguments of ConsultarInsumosPlanejamento, and reads the reply as a JSON array of
            ' strings. An empty array gives a zero-length String(), and a JSON null gives Nothing,
            ' so a caller has to handle both.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ValidarFiltroConsultaInsumosPlanejamento"

                Dim request As New UAUApi.Models.PedidoCompra.ValidarFiltroConsultaInsumosPlanejamentoRequest()

                request.codigo_empresa = CodigoEmpresa
                request.codigo_obra = CodigoObra
                request.mesincidenciap_l = MesIncidenciaPL
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    ' Newtonsoft maps a reply such as a two-element JSON array of text to a
                    ' String() of length 2 in the same order; a reply that is a single string
                    ' rather than an array cannot be read as String() and throws.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String())(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ConsultarInsumosGeral da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="DescricaoInsumo"></param>
        ''' <param name="CodigoCategoria"></param>
        ''' <returns>DataSet</returns>
        ''' <remarks></remarks>
        Public Function ConsultarInsumosGeral(ByVal DescricaoInsumo As String, ByVal CodigoCategoria As String) As DataSet
            ' Sends no company or obra key, only a description and a category code, both as text,
            ' and returns a DataSet; ConsultarInsumosGeralComQuantidadeEstoque below adds company
            ' and obra and returns typed model objects instead.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarInsumosGeral"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarInsumosGeralRequest()

                request.descricao_insumo = DescricaoInsumo
                request.codigo_categoria = CodigoCategoria
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço CalcularQuantidadeEstoqueInsumoGeral da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="CodigoEmpresa"></param>
        ''' <param name="CodigoObra"></param>
        ''' <param name="CodigoInsumo"></param>
        ''' <param name="CodigoUnidade"></param>
        ''' <returns>Decimal</returns>
        ''' <remarks></remarks>
        Public Function CalcularQuantidadeEstoqueInsumoGeral(ByVal CodigoEmpresa As Short, ByVal CodigoObra As String, ByVal CodigoInsumo As String, ByVal CodigoUnidade As String) As Decimal
            ' Sends company, obra, item code and unit code and reads the reply as a Decimal; a
            ' JSON number such as 12.5 becomes 12.5 as Decimal, so the value keeps decimal rather
            ' than binary floating-point precision.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\CalcularQuantidadeEstoqueInsumoGeral"

                Dim request As New UAUApi.Models.PedidoCompra.CalcularQuantidadeEstoqueInsumoGeralRequest()

                request.codigo_empresa = CodigoEmpresa
                request.codigo_obra = CodigoObra
                request.codigo_insumo = CodigoInsumo
                request.codigo_unidade = CodigoUnidade
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Decimal)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ConsultarInsumosGeralComQuantidadeEstoque da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="CodigoEmpresa"></param>
        ''' <param name="CodigoObra"></param>
        ''' <param name="DescricaoInsumo"></param>
        ''' <param name="CodigoCategoria"></param>
        ''' <returns>UAUApi.Models.PedidoCompra.InsumoGeralComQtdeEstoque()</returns>
        ''' <remarks></remarks>
        Public Function ConsultarInsumosGeralComQuantidadeEstoque(ByVal CodigoEmpresa As Short, ByVal CodigoObra As String, ByVal DescricaoInsumo As String, ByVal CodigoCategoria As String) As UAUApi.Models.PedidoCompra.InsumoGeralComQtdeEstoque()
            ' Returns an array of InsumoGeralComQtdeEstoque parsed by Newtonsoft; each JSON
            ' object's properties are matched to the model's members by name, and by Newtonsoft's
            ' default any property with no matching member is skipped rather than raising an
            ' error.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarInsumosGeralComQuantidadeEstoque"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarInsumosGeralComQuantidadeEstoqueRequest()

                request.codigo_empresa = CodigoEmpresa
                request.codigo_obra = CodigoObra
                request.descricao_insumo = DescricaoInsumo
                request.codigo_categoria = CodigoCategoria
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of UAUApi.Models.PedidoCompra.InsumoGeralComQtdeEstoque())(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ConsultaCategoriaDeInsumos da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="strFiltro"></param>
        ''' <param name="opcaoDeBusca"></param>
        ''' <returns>DataSet</returns>
        ''' <remarks></remarks>
        Public Function ConsultaCategoriaDeInsumos(ByVal strFiltro As String, ByVal opcaoDeBusca As Short) As DataSet
            ' Sends the filter text together with opcaoDeBusca, a Short passed through unchanged
            ' as opcaode_busca, and returns a DataSet; BuscarCategoriaDeInsumos further down
            ' reaches a different route with the filter alone.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultaCategoriaDeInsumos"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultaCategoriaDeInsumosRequest()

                request.filtro = strFiltro
                request.opcaode_busca = opcaoDeBusca
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ValidarPlanejamentoDisponivelQuantidade da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="CodigoEmpresa"></param>
        ''' <param name="CodigoObra"></param>
        ''' <param name="listaVinculoSiPedido"></param>
        ''' <returns>UAUApi.Models.PedidoCompra.ItemPlanejamentoInsuficiente()</returns>
        ''' <remarks></remarks>
        Public Function ValidarPlanejamentoDisponivelQuantidade(ByVal CodigoEmpresa As Short, ByVal CodigoObra As String, ByVal listaVinculoSiPedido() As UAUApi.Models.PedidoCompra.VinculoSiPedido) As UAUApi.Models.PedidoCompra.ItemPlanejamentoInsuficiente()
            ' Sends company, obra and a set of VinculoSiPedido links and reads back
            ' ItemPlanejamentoInsuficiente entries; ValidarPlanejamentoDisponivelVerba and
            ' ValidarPlanejamentoDisponivel take the same inputs and return the same type on their
            ' own routes.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ValidarPlanejamentoDisponivelQuantidade"

                Dim request As New UAUApi.Models.PedidoCompra.ValidarPlanejamentoDisponivelQuantidadeRequest()

                request.codigo_empresa = CodigoEmpresa
                request.codigo_obra = CodigoObra
                ' The array is assigned as is, with no ToList call as in the Verba and plain
                ' variants, so a Nothing array is not rejected by this method before the request
                ' is sent.
                request.listavinculosi_pedido = listaVinculoSiPedido
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of UAUApi.Models.PedidoCompra.ItemPlanejamentoInsuficiente())(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function
        ''' <summary> 
        ''' Cria chamada do serviço ValidarPlanejamentoDisponivelVerba da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="CodigoEmpresa"></param>
        ''' <param name="CodigoObra"></param>
        ''' <param name="listaVinculoSiPedido"></param>
        ''' <returns>UAUApi.Models.PedidoCompra.ItemPlanejamentoInsuficiente()</returns>
        ''' <remarks></remarks>
        Public Function ValidarPlanejamentoDisponivelVerba(ByVal CodigoEmpresa As Short, ByVal CodigoObra As String, ByVal listaVinculoSiPedido() As UAUApi.Models.PedidoCompra.VinculoSiPedido) As UAUApi.Models.PedidoCompra.ItemPlanejamentoInsuficiente()
            ' Same arguments and result type as ValidarPlanejamentoDisponivelQuantidade, sent to
            ' the Verba route; the only difference in the body is that the links are turned into a
            ' List first.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ValidarPlanejamentoDisponivelVerba"

                Dim request As New UAUApi.Models.PedidoCompra.ValidarPlanejamentoDisponivelVerbaRequest()

                request.codigo_empresa = CodigoEmpresa
                request.codigo_obra = CodigoObra
                ' ToList builds a new List holding the same element references, so resizing the
                ' caller's array afterwards does not change the body; a Nothing array makes ToList
                ' throw ArgumentNullException, which is rethrown before any HTTP request is made.
                request.listavinculosi_pedido = listaVinculoSiPedido.ToList
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of UAUApi.Models.PedidoCompra.ItemPlanejamentoInsuficiente())(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary> 
        ''' Cria chamada do serviço ValidarPlanejamentoDisponivel da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="CodigoEmpresa"></param>
        ''' <param name="CodigoObra"></param>
        ''' <param name="listaVinculoSiPedido"></param>
        ''' <returns>UAUApi.Models.PedidoCompra.ItemPlanejamentoInsuficiente()</returns>
        ''' <remarks></remarks>
        Public Function ValidarPlanejamentoDisponivel(ByVal CodigoEmpresa As Short, ByVal CodigoObra As String, ByVal listaVinculoSiPedido() As UAUApi.Models.PedidoCompra.VinculoSiPedido) As UAUApi.Models.PedidoCompra.ItemPlanejamentoInsuficiente()
            ' Third member of the planning-validation group, sent to ValidarPlanejamentoDisponivel
            ' with the same company, obra and link list as the Quantidade and Verba variants, and
            ' returning the same ItemPlanejamentoInsuficiente array.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ValidarPlanejamentoDisponivel"

                Dim request As New UAUApi.Models.PedidoCompra.ValidarPlanejamentoDisponivelRequest()

                request.codigo_empresa = CodigoEmpresa
                request.codigo_obra = CodigoObra
                request.listavinculosi_pedido = listaVinculoSiPedido.ToList
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of UAUApi.Models.PedidoCompra.ItemPlanejamentoInsuficiente())(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ValidarListaDatasLeadTime da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="listaItemPedido"></param>
        ''' <param name="empresa"></param>
        ''' <param name="obra"></param>
        ''' <returns>UAUApi.Models.PedidoCompra.ItemPedidoValidacao()</returns>
        ''' <remarks></remarks>
        Public Function ValidarListaDatasLeadTime(ByVal listaItemPedido() As UAUApi.Models.PedidoCompra.ItemPedidoValidacao, ByVal empresa As Short, ByVal obra As String) As UAUApi.Models.PedidoCompra.ItemPedidoValidacao()
            ' Takes ItemPedidoValidacao items and returns the same type, but the result is a new
            ' array parsed from the reply, not the array passed in; this method keeps no link
            ' between inputs and outputs, so matching them is left to the caller.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ValidarListaDatasLeadTime"

                Dim request As New UAUApi.Models.PedidoCompra.ValidarListaDatasLeadTimeRequest()

                ' The list is filled first and the keys after it; the order of these assignments
                ' does not matter, because nothing is sent until Execute below.
                request.listaitem_pedido = listaItemPedido.ToList
                request.codigo_empresa = empresa
                request.codigo_obra = obra
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of UAUApi.Models.PedidoCompra.ItemPedidoValidacao())(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ValidarListaTipoPedidoLeadTimeAprovacao da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="listaItemPedido"></param>
        ''' <param name="empresa"></param>
        ''' <param name="obra"></param>
        ''' <returns>UAUApi.Models.PedidoCompra.ItemPedidoValidacao()</returns>
        ''' <remarks></remarks>
        Public Function ValidarListaTipoPedidoLeadTimeAprovacao(ByVal listaItemPedido() As UAUApi.Models.PedidoCompra.ItemPedidoValidacao, ByVal empresa As Short, ByVal obra As String) As UAUApi.Models.PedidoCompra.ItemPedidoValidacao()
            ' Same shape as ValidarListaDatasLeadTime: the item list is copied with ToList,
            ' company and obra are added, and an ItemPedidoValidacao array is read from the reply
            ' of a different route.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ValidarListaTipoPedidoLeadTimeAprovacao"

                Dim request As New UAUApi.Models.PedidoCompra.ValidarListaTipoPedidoLeadTimeAprovacaoRequest()

                request.listaitem_pedido = listaItemPedido.ToList
                request.codigo_empresa = empresa
                request.codigo_obra = obra
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of UAUApi.Models.PedidoCompra.ItemPedidoValidacao())(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ConverterUnidade da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="dadosConversaoUnidadeInsumo"></param>
        ''' <returns>UAUApi.Models.PedidoCompra.ConversaoUnidade</returns>
        ''' <remarks></remarks>
        Public Function ConverterUnidade(ByVal dadosConversaoUnidadeInsumo As UAUApi.Models.PedidoCompra.ConversaoUnidade) As UAUApi.Models.PedidoCompra.ConversaoUnidade
            ' Places the caller's ConversaoUnidade object in the request and returns a new
            ' ConversaoUnidade parsed from the reply; this method assigns nothing into the
            ' argument, so the caller has to use the returned object to see the converted values.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConverterUnidade"

                Dim request As New UAUApi.Models.PedidoCompra.ConverterUnidadeRequest()

                request.dadosconversaounidade_insumo = dadosConversaoUnidadeInsumo
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of UAUApi.Models.PedidoCompra.ConversaoUnidade)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ConverterListaUnidade da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="listaDadosConversaoUnidadeInsumo"></param>
        ''' <returns>UAUApi.Models.PedidoCompra.ConversaoUnidade()</returns>
        ''' <remarks></remarks>
        Public Function ConverterListaUnidade(ByVal listaDadosConversaoUnidadeInsumo() As UAUApi.Models.PedidoCompra.ConversaoUnidade) As UAUApi.Models.PedidoCompra.ConversaoUnidade()
            ' List version of ConverterUnidade: the array is copied with ToList, so a Nothing
            ' argument throws ArgumentNullException before the call, and an empty array is sent as
            ' an empty list with the reply parsed as a ConversaoUnidade array.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConverterListaUnidade"

                Dim request As New UAUApi.Models.PedidoCompra.ConverterListaUnidadeRequest()

                request.listadadosconversaounidade_insumo = listaDadosConversaoUnidadeInsumo.ToList
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of UAUApi.Models.PedidoCompra.ConversaoUnidade())(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ValidarListaCategoria da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="codEmpresa"></param>
        ''' <param name="codObra"></param>
        ''' <param name="listaItemPedido"></param>
        ''' <returns>UAUApi.Models.PedidoCompra.ItemPedidoValidacao()</returns>
        ''' <remarks></remarks>
        Public Function ValidarListaCategoria(ByVal codEmpresa As Short, ByVal codObra As String, ByVal listaItemPedido() As UAUApi.Models.PedidoCompra.ItemPedidoValidacao) As UAUApi.Models.PedidoCompra.ItemPedidoValidacao()
            ' Takes company and obra first and the item list last, the reverse of the lead-time
            ' validations above, and returns an ItemPedidoValidacao array parsed from the reply.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ValidarListaCategoria"

                Dim request As New UAUApi.Models.PedidoCompra.ValidarListaCategoriaRequest()

                request.codigo_empresa = codEmpresa
                request.codigo_obra = codObra
                request.listaitem_pedido = listaItemPedido.ToList
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of UAUApi.Models.PedidoCompra.ItemPedidoValidacao())(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ConsultarDadosInsumoGeral da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="listaItemPedido"></param>
        ''' <returns>UAUApi.Models.PedidoCompra.ItemPedidoValidacao()</returns>
        ''' <remarks></remarks>
        Public Function ConsultarDadosInsumoGeral(ByVal listaItemPedido() As UAUApi.Models.PedidoCompra.ItemPedidoValidacao) As UAUApi.Models.PedidoCompra.ItemPedidoValidacao()
            ' Sends only the item list, with no company or obra key, and reads back
            ' ItemPedidoValidacao entries; the list is copied with ToList, so a Nothing argument
            ' fails before any request is sent.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarDadosInsumoGeral"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarDadosInsumoGeralRequest()

                request.listaitem_pedido = listaItemPedido.ToList
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of UAUApi.Models.PedidoCompra.ItemPedidoValidacao())(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ConsultarEmailDestinatarios da classe PedidoCompra 
        ''' </summary> 
        ''' <returns>UAUApi.Models.PedidoCompra.EmailDestinatario()</returns>
        ''' <remarks></remarks>
        Public Function ConsultarEmailDestinatarios() As UAUApi.Models.PedidoCompra.EmailDestinatario()
            ' No request model is built and AddJsonBody is not called; only the route is set
            ' before Execute, and the reply is read as an EmailDestinatario array.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarEmailDestinatarios"
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of UAUApi.Models.PedidoCompra.EmailDestinatario())(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ConsultarEmailsRemetente da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="loginUsuario"></param>
        ''' <returns>UAUApi.Models.PedidoCompra.EmailDestinatario()</returns>
        ''' <remarks></remarks>
        Public Function ConsultarEmailsRemetente(ByVal loginUsuario As String) As UAUApi.Models.PedidoCompra.EmailDestinatario()
            ' Returns the same EmailDestinatario array type as ConsultarEmailDestinatarios, but
            ' sends the login text as login_usuario so the service can narrow the result to that
            ' user.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarEmailsRemetente"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarEmailsRemetenteRequest()

                request.login_usuario = loginUsuario
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of UAUApi.Models.PedidoCompra.EmailDestinatario())(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço EnviarEmailPedido da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="loginUsuario"></param>
        ''' <param name="dadosEmail"></param>
        ''' <returns>UAUApi.Models.ResultadoExecucao</returns>
        ''' <remarks></remarks>
        Public Function EnviarEmailPedido(ByVal loginUsuario As String, ByVal dadosEmail As UAUApi.Models.PedidoCompra.DadosEmail) As UAUApi.Models.ResultadoExecucao
            ' Returns a ResultadoExecucao instead of throwing on a non-200 reply: there is no
            ' status branch here, and both the status code and the whole response go to
            ' WebApiException.CriarResultadoExecucao, which builds the result the caller inspects.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\EnviarEmailPedido"

                Dim request As New UAUApi.Models.PedidoCompra.EnviarEmailPedidoRequest()

                request.login_usuario = loginUsuario
                request.dados_email = dadosEmail
                AddJsonBody(request)
                response = req.Execute(Me)

                ' StatusCode is passed as its own argument even though it is also inside response,
                ' so CriarResultadoExecucao gets the status and the full reply in one call.
                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ConsultarObraPorChave da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="codEmpresa"></param>
        ''' <param name="codObra"></param>
        ''' <returns>DataSet</returns>
        ''' <remarks></remarks>
        Public Function ConsultarObraPorChave(ByVal codEmpresa As Integer, ByVal codObra As String) As DataSet
            ' Takes the company code as an Integer, where most calls in this class use a Short, so
            ' values above 32767 pass the signature here; the reply is read as a DataSet.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarObraPorChave"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarObraPorChaveRequest()

                request.codigo_empresa = codEmpresa
                request.codigo_obra = codObra
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ConsultarEnderecoEntregaDaObra da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="codEmpresa"></param>
        ''' <param name="codObra"></param>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Function ConsultarEnderecoEntregaDaObra(ByVal codEmpresa As Integer, ByVal codObra As String) As String
            ' The reply has to be a quoted JSON string; an unquoted plain-text body is not valid
            ' JSON and makes DeserializeObject throw, while a JSON null returns Nothing.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarEnderecoEntregaDaObra"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarEnderecoEntregaDaObraRequest()

                request.codigo_empresa = codEmpresa
                request.codigo_obra = codObra
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço CriarListaTransfCustoPedido da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="CodigoEmpresa"></param>
        ''' <param name="CodigoObra"></param>
        ''' <param name="InfoVincItens"></param>
        ''' <param name="UnidadeItem"></param>
        ''' <param name="QtdeCasas"></param>
        ''' <param name="ListaSiVinculada"></param>
        ''' <returns>UAUApi.Models.PedidoCompra.TransfCustoSiPedido</returns>
        ''' <remarks></remarks>
        Public Function CriarListaTransfCustoPedido(ByVal CodigoEmpresa As Short, ByVal CodigoObra As String, ByVal InfoVincItens As UAUApi.Models.PedidoCompra.ItemPedSI, ByVal UnidadeItem As String, ByVal QtdeCasas As String, ByVal ListaSiVinculada() As UAUApi.Models.PedidoCompra.ItemPedSI) As UAUApi.Models.PedidoCompra.TransfCustoSiPedido
            ' InfoVincItens is sent as a single object while ListaSiVinculada is copied with
            ' ToList, and QtdeCasas is a String passed without conversion; the reply is read as
            ' one TransfCustoSiPedido object rather than an array.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\CriarListaTransfCustoPedido"

                Dim request As New UAUApi.Models.PedidoCompra.CriarListaTransfCustoPedidoRequest()

                request.codigo_empresa = CodigoEmpresa
                request.codigo_obra = CodigoObra
                request.infovinc_itens = InfoVincItens
                request.unidade_item = UnidadeItem
                request.qtde_casas = QtdeCasas
                request.listasi_vinculada = ListaSiVinculada.ToList
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of UAUApi.Models.PedidoCompra.TransfCustoSiPedido)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ConsultarItensContrato da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="empresa"></param>
        ''' <param name="contrato"></param>
        ''' <returns>DataTable</returns>
        ''' <remarks></remarks>
        Public Function ConsultarItensContrato(ByVal empresa As Integer, ByVal contrato As Integer) As DataTable
            ' Sends company and contract and returns a DataTable rather than a DataSet; it is the
            ' only method here that uses JsonConvertCustom.DeserializeDataTable, so its reply is
            ' read as a single table.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarItensContrato"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarItensContratoRequest()

                request.codigo_empresa = empresa
                request.contrato = contrato
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataTable(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ObterServico da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="codEmpresa"></param>
        ''' <param name="codObra"></param>
        ''' <param name="filtro"></param>
        ''' <returns>UAUApi.Models.PedidoCompra.ServicoSelecionado()</returns>
        ''' <remarks></remarks>
        Public Function ObterServico(ByVal codEmpresa As String, ByVal codObra As String, ByVal filtro As String) As UAUApi.Models.PedidoCompra.ServicoSelecionado()
            ' Takes the company code as a String, unlike the numeric company codes of most calls
            ' here, and sends it with obra and filter text; the reply is read as a
            ' ServicoSelecionado array.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ObterServico"

                Dim request As New UAUApi.Models.PedidoCompra.ObterServicoRequest()

                request.codigo_empresa = codEmpresa
                request.codigo_obra = codObra
                request.filtro = filtro
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of UAUApi.Models.PedidoCompra.ServicoSelecionado())(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço BuscarSiPend da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="shrEmpresa"></param>
        ''' <param name="strObra"></param>
        ''' <param name="intContrato"></param>
        ''' <param name="intProduto"></param>
        ''' <param name="strItem"></param>
        ''' <param name="strServico"></param>
        ''' <param name="strMes"></param>
        ''' <param name="strInsumo"></param>
        ''' <returns>DataSet</returns>
        ''' <remarks></remarks>
        Public Function BuscarSiPend(ByVal shrEmpresa As Short, ByVal strObra As String, ByVal intContrato As Integer, ByVal intProduto As Integer, ByVal strItem As String, ByVal strServico As String, ByVal strMes As String, ByVal strInsumo As String) As DataSet
            ' Sends eight keys, with strMes going into mes_pl as text, and returns a DataSet;
            ' BuscarCompIns below takes identical parameters and fills identical field names,
            ' differing only in route and request class.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\BuscarSiPend"

                Dim request As New UAUApi.Models.PedidoCompra.BuscarSiPendRequest()

                request.codigo_empresa = shrEmpresa
                request.codigo_obra = strObra
                request.contrato = intContrato
                request.produto = intProduto
                request.item = strItem
                request.servico = strServico
                request.mes_pl = strMes
                request.insumo = strInsumo
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço BuscarSiPendLike da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="shrEmpresa"></param>
        ''' <param name="strObra"></param>
        ''' <param name="dtMes"></param>
        ''' <param name="bytTipoConsulta"></param>
        ''' <param name="strServico"></param>
        ''' <param name="strInsumo"></param>
        ''' <param name="bytG1G2"></param>
        ''' <param name="strCamposRet"></param>
        ''' <returns>DataSet</returns>
        ''' <remarks></remarks>
        Public Function BuscarSiPendLike(ByVal shrEmpresa As Short, ByVal strObra As String, ByVal dtMes As Date, ByVal bytTipoConsulta As String, ByVal strServico As String, ByVal strInsumo As String, ByVal bytG1G2 As Byte, ByVal strCamposRet As String) As DataSet
            ' Unlike BuscarSiPend, the month arrives as a Date in dtMes and is placed in mes, so
            ' its text form in the body is decided by the serializer AddJsonBody uses; bytG1G2 is
            ' a Byte and so limited to 0 through 255.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\BuscarSiPendLike"

                Dim request As New UAUApi.Models.PedidoCompra.BuscarSiPendLikeRequest()

                request.codigo_empresa = shrEmpresa
                request.codigo_obra = strObra
                request.mes = dtMes
                request.byttipo_consulta = bytTipoConsulta
                request.servico = strServico
                request.insumo = strInsumo
                request.g1_g2 = bytG1G2
                request.campos_ret = strCamposRet
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço BuscarCompIns da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="shrEmpresa"></param>
        ''' <param name="strObra"></param>
        ''' <param name="intContrato"></param>
        ''' <param name="intProduto"></param>
        ''' <param name="strItem"></param>
        ''' <param name="strServico"></param>
        ''' <param name="strMes"></param>
        ''' <param name="strInsumo"></param>
        ''' <returns>DataSet</returns>
        ''' <remarks></remarks>
        Public Function BuscarCompIns(ByVal shrEmpresa As Short, ByVal strObra As String, ByVal intContrato As Integer, ByVal intProduto As Integer, ByVal strItem As String, ByVal strServico As String, ByVal strMes As String, ByVal strInsumo As String) As DataSet
            ' Mirrors BuscarSiPend field for field, so a change to the keys of one of these two
            ' calls has to be checked against the other; the reply is again a DataSet.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\BuscarCompIns"

                Dim request As New UAUApi.Models.PedidoCompra.BuscarCompInsRequest()

                request.codigo_empresa = shrEmpresa
                request.codigo_obra = strObra
                request.contrato = intContrato
                request.produto = intProduto
                request.item = strItem
                request.servico = strServico
                request.mes_pl = strMes
                request.insumo = strInsumo
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function


        ''' <summary>  
        ''' Cria chamada do serviço BuscarInsumosGeral da classe PedidoCompra  
        ''' </summary>  
        ''' <returns>DataSet</returns>  
        ''' <remarks></remarks>  
        Public Function BuscarInsumosGeral() As DataSet
            ' Like ConsultarEmailDestinatarios, sends no body: only the route is set before
            ' Execute, and the reply is read as a DataSet.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\BuscarInsumosGeral"
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>  
        ''' Cria chamada do serviço BuscarInsumosGeralLike da classe PedidoCompra  
        ''' </summary>  
        ''' <param name="bytTipoConsulta"></param>  
        ''' <param name="strInsumo"></param>  
        ''' <param name="strCamposRet"></param>  
        ''' <returns>DataSet</returns>  
        ''' <remarks></remarks>  
        Public Function BuscarInsumosGeralLike(ByVal bytTipoConsulta As String, ByVal strInsumo As String, ByVal strCamposRet As String) As DataSet
            ' Sends three text values, consultation type, item and return fields, with no company
            ' or obra, and returns a DataSet.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\BuscarInsumosGeralLike"
                Dim request As New UAUApi.Models.PedidoCompra.BuscarInsumosGeralLikeRequest()

                request.byttipo_consulta = bytTipoConsulta
                request.insumo = strInsumo
                request.campos_ret = strCamposRet
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>  
        ''' Cria chamada do serviço BuscarCapInsGeral da classe PedidoCompra  
        ''' </summary>  
        ''' <param name="strCodIns"></param>  
        ''' <returns>String</returns>  
        ''' <remarks></remarks>  
        Public Function BuscarCapInsGeral(ByVal strCodIns As String) As String
            ' Sends one item code as cod_ins and reads the reply as a JSON string; a plain
            ' unquoted body makes DeserializeObject throw, and a JSON null returns Nothing.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\BuscarCapInsGeral"
                Dim request As New UAUApi.Models.PedidoCompra.BuscarCapInsGeralRequest()

                request.cod_ins = strCodIns
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends only the filter text as filtro to the BuscarCap route and returns the reply as a
        ''' DataSet, following the same status check and rethrow as the calls above.
        ''' </summary>
        Public Function BuscarCap(ByVal strFiltro As String) As DataSet
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\BuscarCap"
                Dim request As New UAUApi.Models.PedidoCompra.BuscarCapRequest()

                request.filtro = strFiltro
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary> 
        ''' Cria chamada do serviço BuscarCategoriaDeInsumos da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="strFiltro"></param>
        ''' <returns>DataSet</returns>
        ''' <remarks></remarks>
        Public Function BuscarCategoriaDeInsumos(ByVal strFiltro As String) As DataSet
            ' Sends the filter text alone, with no search option, unlike
            ' ConsultaCategoriaDeInsumos above, and returns a DataSet.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\BuscarCategoriaDeInsumos"
                Dim request As New UAUApi.Models.PedidoCompra.BuscarCategoriaDeInsumosRequest()

                request.filtro = strFiltro
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço BuscarUnidadesInsumo da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="insumo"></param>
        ''' <returns>DataSet</returns>
        ''' <remarks></remarks>
        Public Function BuscarUnidadesInsumo(ByVal insumo As String) As DataSet
            ' Sends one item code as insumo and returns a DataSet read from the reply.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\BuscarUnidadesInsumo"
                Dim request As New UAUApi.Models.PedidoCompra.BuscarUnidadesInsumoRequest()

                request.insumo = insumo
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço BuscarDepreciacao da classe PedidoCompra 
        ''' </summary> 
        ''' <returns>DataSet</returns>
        ''' <remarks></remarks>
        Public Function BuscarDepreciacao() As DataSet
            ' Another call with no body, like BuscarInsumosGeral: only the route is set, and the
            ' reply is read as a DataSet.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\BuscarDepreciacao"
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço BuscarDescricaoDepreciacao da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="codDep"></param>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Function BuscarDescricaoDepreciacao(ByVal codDep As String) As String
            ' Sends one code as cod_dep and reads the reply as a JSON string.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\BuscarDescricaoDepreciacao"
                Dim request As New UAUApi.Models.PedidoCompra.BuscarDescricaoDepreciacaoRequest()

                request.cod_dep = codDep
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ConverteUnid da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="bytTipoConv"></param>
        ''' <param name="dblValor"></param>
        ''' <param name="dblValorConv"></param>
        ''' <param name="strUnid"></param>
        ''' <param name="strUnidConv"></param>
        ''' <param name="blnValidar"></param>
        ''' <param name="blnValidarVolta"></param>
        ''' <param name="strMsgRet"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function ConverteUnid(ByVal bytTipoConv As Byte, ByVal dblValor As Double, ByRef dblValorConv As Double, ByVal strUnid As String, ByVal strUnidConv As String, ByVal blnValidar As Boolean, ByVal blnValidarVolta As Boolean, ByRef strMsgRet As String) As Boolean
            ' Both dblValorConv and strMsgRet are ByRef, but this method only copies their current
            ' values into valor_conv and msg_ret and assigns neither one; only the Boolean read
            ' from the reply reaches the caller.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConverteUnid"

                Dim request As New UAUApi.Models.PedidoCompra.ConverteUnidRequest()

                ' bytTipoConv is a Byte, limited to 0 through 255, and dblValor is a Double, so a
                ' value such as 0.1 carries binary floating-point rounding into the body.
                request.tipo_conv = bytTipoConv
                request.valor = dblValor
                request.valor_conv = dblValorConv
                request.unid = strUnid
                request.unid_conv = strUnidConv
                request.validar = blnValidar
                request.validar_volta = blnValidarVolta
                request.msg_ret = strMsgRet
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Boolean)(response.Content)

                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço BuscarObraFiscal da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="shrEmpresa"></param>
        ''' <param name="strObra"></param>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Function BuscarObraFiscal(ByVal shrEmpresa As Short, ByVal strObra As String) As String
            ' Sends company and obra and reads the reply as a JSON string; a JSON null returns
            ' Nothing.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\BuscarObraFiscal"

                Dim request As New UAUApi.Models.PedidoCompra.BuscarObraFiscalRequest()

                request.codigo_empresa = shrEmpresa
                request.codigo_obra = strObra
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço VerificarContratoCotacao da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="shrEmpresa"></param>
        ''' <param name="strObra"></param>
        ''' <param name="dsDados"></param>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Function VerificarContratoCotacao(ByVal shrEmpresa As Short, ByVal strObra As String, ByVal dsDados As DataSet) As String
            ' Sends company, obra and a whole DataSet, and reads the reply as a JSON string.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\VerificarContratoCotacao"

                Dim request As New UAUApi.Models.PedidoCompra.VerificarContratoCotacaoRequest()

                request.codigo_empresa = shrEmpresa
                request.codigo_obra = strObra
                ' The DataSet is not assigned to a field; it is handed to the model's ds_dados_add
                ' method, so the way its tables end up in the body is decided by that method.
                request.ds_dados_add(dsDados)
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Takes both company and obra as Strings and returns a DataSet; the company code is not
        ''' converted to a number before it is placed in codigo_empresa.
        ''' </summary>
        Public Function ConsultarContratos(ByVal codEmpresa As String, ByVal codObra As String) As DataSet
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarContratos"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarContratosRequest()

                request.codigo_empresa = codEmpresa
                request.codigo_obra = codObra
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary> 
        ''' Cria chamada do serviço GravarPedidoCompra da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="strEmpresa"></param>
        ''' <param name="strObra"></param>
        ''' <param name="strObraFiscal"></param>
        ''' <param name="strUsuario"></param>
        ''' <param name="strObservacao"></param>
        ''' <param name="dsDados"></param>
        ''' <returns>Short</returns>
        ''' <remarks></remarks>
        Public Function GravarPedidoCompra(ByVal strEmpresa As String, ByVal strObra As String, ByVal strObraFiscal As String, ByVal strUsuario As String, ByVal strObservacao As String, ByVal dsDados As DataSet) As Short
            ' Sends company, obra, fiscal obra, user, note and a DataSet, and reads the reply as a
            ' Short; a number outside -32768 to 32767 in the body, such as 40000, cannot fit and
            ' makes Newtonsoft throw.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\GravarPedidoCompra"

                Dim request As New UAUApi.Models.PedidoCompra.GravarPedidoCompraRequest()

                request.codigo_empresa = strEmpresa
                request.codigo_obra = strObra
                request.obra_fiscal = strObraFiscal
                request.usuario = strUsuario
                request.observacao = strObservacao
                ' As in VerificarContratoCotacao, the DataSet goes through ds_dados_add rather
                ' than a property assignment.
                request.ds_dados_add(dsDados)
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Short)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ValidarDataEntrega da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="dataEntrega"></param>
        ''' <param name="pedidoEmergencial"></param>
        ''' <param name="empresa"></param>
        ''' <param name="obra"></param>
        ''' <returns>UAUApi.Models.ResultadoExecucao</returns>
        ''' <remarks></remarks>
        Public Function ValidarDataEntrega(ByVal dataEntrega As Date, ByVal pedidoEmergencial As Boolean, ByVal empresa As Short, ByVal obra As String) As UAUApi.Models.ResultadoExecucao
            ' Like EnviarEmailPedido, returns a ResultadoExecucao with no status branch of its
            ' own, so a rejected delivery date reaches the caller through the result that
            ' CriarResultadoExecucao builds from the response.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ValidarDataEntrega"

                Dim request As New UAUApi.Models.PedidoCompra.ValidarDataEntregaRequest()
                request.data_entrega = dataEntrega
                request.pedido_emergencial = pedidoEmergencial
                request.codigo_empresa = empresa
                request.codigo_obra = obra
                AddJsonBody(request)
                response = req.Execute(Me)
                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ValidarVigenciaContrato da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="empresa"></param>
        ''' <param name="numeroContrato"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function ValidarVigenciaContrato(ByVal empresa As Short, ByVal numeroContrato As Integer) As Boolean
            ' Sends a Short company code and an Integer contract number, and reads the reply as a
            ' JSON Boolean.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ValidarVigenciaContrato"

                Dim request As New UAUApi.Models.PedidoCompra.ValidarVigenciaContratoRequest()

                request.codigo_empresa = empresa
                request.numero_contrato = numeroContrato
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço GravarPedidoDeCompra da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="CodigoEmpresa"></param>
        ''' <param name="CodigoObra"></param>
        ''' <param name="InfoPedido"></param>
        ''' <param name="listInfoItensPed"></param>
        ''' <param name="listInfoItensVincPed"></param>
        ''' <param name="QtdAprovacaoPed"></param>
        ''' <param name="UsuarioLogado"></param>
        ''' <param name="AlterarDataEntInsumo"></param>
        ''' <returns>String[]</returns>
        ''' <remarks></remarks>
        Public Function GravarPedidoDeCompra(ByVal CodigoEmpresa As Short, ByVal CodigoObra As String, ByVal InfoPedido As UAUApi.Models.PedidoCompra.InfoPedido, ByVal listInfoItensPed As List(Of UAUApi.Models.PedidoCompra.InfoItensCot_temp), ByVal listInfoItensVincPed As List(Of UAUApi.Models.PedidoCompra.ItemPedSI), ByVal listaInfoItensServico As List(Of UAUApi.Models.PedidoCompra.ItensCotServ_temp), ByVal QtdAprovacaoPed As Integer, ByVal UsuarioLogado As String, ByVal AlterarDataEntInsumo As Boolean) As String()
            ' Sends the order header, the item lists, the approval count, the user and a flag, and
            ' reads the reply as a String array. listInfoItensPed and listInfoItensVincPed are
            ' assigned as given, so Nothing stays Nothing, while the service item list is
            ' defaulted below.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\GravarPedidoDeCompra"

                Dim request As New UAUApi.Models.PedidoCompra.GravarPedidoDeCompraRequest()

                request.codigo_empresa = CodigoEmpresa
                request.codigo_obra = CodigoObra
                request.info_pedido = InfoPedido
                request.listinfoitens_ped = listInfoItensPed
                request.listinfoitensvinc_ped = listInfoItensVincPed
                ' A Nothing service list is replaced with a new empty List, so the model always
                ' holds a list for this field; a list with items is assigned unchanged.
                If Not (listaInfoItensServico Is Nothing) Then
                    request.listainfoitens_servico = listaInfoItensServico
                Else
                    request.listainfoitens_servico = New List(Of UAUApi.Models.PedidoCompra.ItensCotServ_temp)
                End If
                request.qtdaprovacao_ped = QtdAprovacaoPed
                request.usuario_logado = UsuarioLogado
                request.alterardataent_insumo = AlterarDataEntInsumo
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String())(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary> 
        ''' Cria chamada do serviço VincularItensManutencaoAoPedido da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="empresa"></param>
        ''' <param name="obra"></param>
        ''' <param name="numPedido"></param>
        ''' <param name="numPatrimonio"></param>
        ''' <param name="numManutPatrimonio"></param>
        ''' <param name="numItemManutencaoPatrimonio"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function VincularItensManutencaoAoPedido(ByVal empresa As Integer, ByVal obra As String, ByVal numPedido As Integer, ByVal numPatrimonio As Integer, ByVal numManutPatrimonio As Integer, ByVal numItemManutencaoPatrimonio As Integer) As Boolean
            ' Sends company, obra, order number and three maintenance numbers, and reads the reply
            ' as a JSON Boolean.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\VincularItensManutencaoAoPedido"

                Dim request As New UAUApi.Models.PedidoCompra.VincularItensManutencaoAoPedidoRequest()

                request.codigo_empresa = empresa
                request.codigo_obra = obra
                request.num_pedido = numPedido
                request.num_patrimonio = numPatrimonio
                request.nummanut_patrimonio = numManutPatrimonio
                request.numitemmanutencao_patrimonio = numItemManutencaoPatrimonio
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ConsultarQuantidadeAprovacaoPedPorEmpresa da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="CodigoEmpresa"></param>
        ''' <returns>Integer</returns>
        ''' <remarks></remarks>
        Public Function ConsultarQuantidadeAprovacaoPedPorEmpresa(ByVal CodigoEmpresa As Short) As Integer
            ' Sends only the Short company code and reads the reply as an Integer; a body with a
            ' fraction or a value above 2147483647 cannot be read as Integer and makes Newtonsoft
            ' throw.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarQuantidadeAprovacaoPedPorEmpresa"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarQuantidadeAprovacaoPedPorEmpresaRequest()

                request.codigo_empresa = CodigoEmpresa
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Integer)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço RecalcularDataEntregaPorInsumo da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="DataEntAtual"></param>
        ''' <param name="CodigoInsumo"></param>
        ''' <returns>Date</returns>
        ''' <remarks></remarks>
        Public Function RecalcularDataEntregaPorInsumo(ByVal DataEntAtual As Date, ByVal CodigoInsumo As String) As Date
            ' Sends the current delivery date and an item code, and reads the reply as a Date; the
            ' body has to be a JSON date string Newtonsoft can parse, or the call throws.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\RecalcularDataEntregaPorInsumo"

                Dim request As New UAUApi.Models.PedidoCompra.RecalcularDataEntregaPorInsumoRequest()

                request.dataent_atual = DataEntAtual
                request.codigo_insumo = CodigoInsumo
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Date)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ConsultarAlterarDataEntregaInsumoPorObra da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="CodigoEmpresa"></param>
        ''' <param name="CodigoObra"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function ConsultarAlterarDataEntregaInsumoPorObra(ByVal CodigoEmpresa As Short, ByVal CodigoObra As String) As Boolean
            ' Sends company and obra and reads the reply as a JSON Boolean.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarAlterarDataEntregaInsumoPorObra"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarAlterarDataEntregaInsumoPorObraRequest()

                request.codigo_empresa = CodigoEmpresa
                request.codigo_obra = CodigoObra
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary> 
        ''' Cria chamada do serviço ConsultarTipoVinculoContrato da classe PedidoCompra 
        ''' </summary> 
        ''' <param name="empresa"></param>
        ''' <param name="contrato"></param>
        ''' <returns>Byte</returns>
        ''' <remarks></remarks>
        Public Function ConsultarTipoVinculoContrato(ByVal empresa As Integer, ByVal contrato As Integer) As Byte
            ' Reads the reply as a Byte, so only values from 0 through 255 fit; a reply of 300
            ' would make Newtonsoft throw instead of returning a wrapped value.
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarTipoVinculoContrato"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarTipoVinculoContratoRequest()

                request.codigo_empresa = empresa
                request.contrato = contrato
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Byte)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Sends the user, a row limit, the whereClausule text, department and position, and
        ''' returns a DataSet; whereClausule goes into where_clausule exactly as the caller passes
        ''' it, with no change in this method.
        ''' </summary>
        Public Function ConsultarItensPedidosPendentesApp(ByVal usuario As String, ByVal limit As Integer, ByVal whereClausule As String, ByVal departamento As String, ByVal cargo As String) As DataSet
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarItensPedidosPendentesApp"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarItensPedidosPendentesAppRequest()

                request.usuario = usuario
                request.limit = limit
                request.where_clausule = whereClausule
                request.departamento = departamento
                request.cargo = cargo
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Narrows the pending-item query to one company, obra and order number, with the same
        ''' user, department and position fields as ConsultarItensPedidosPendentesApp; the reply is
        ''' a DataSet.
        ''' </summary>
        Public Function ConsultarItensPedidosPendentesPorPedidoApp(ByVal empresa As Integer, ByVal obra As String, ByVal pedido As Integer, ByVal usuario As String, ByVal departamento As String, ByVal cargo As String) As DataSet
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarItensPedidosPendentesPorPedidoApp"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarItensPedidosPendentesPorPedidoAppRequest()

                request.codigo_empresa = empresa
                request.codigo_obra = obra
                request.pedido = pedido
                request.usuario = usuario
                request.departamento = departamento
                request.cargo = cargo
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Combines the company and obra keys of the per-order query with the limit and
        ''' whereClausule of ConsultarItensPedidosPendentesApp, and returns a DataSet.
        ''' </summary>
        Public Function ConsultarItensPedidosPendentesEmpresaObraApp(ByVal empresa As Integer, ByVal obra As String, ByVal usuario As String, ByVal limit As Integer, ByVal whereClausule As String, ByVal departamento As String, ByVal cargo As String) As DataSet
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarItensPedidosPendentesEmpresaObraApp"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarItensPedidosPendentesEmpresaObraAppRequest()

                request.codigo_empresa = empresa
                request.codigo_obra = obra
                request.usuario = usuario
                request.limit = limit
                request.where_clausule = whereClausule
                request.departamento = departamento
                request.cargo = cargo
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Sends company, obra, item code, item number and order number; the Servico variant below
        ''' drops numItemPed and sends the other four.
        ''' </summary>
        Public Function ConsultarDetalhesItemPedidoMaterialApp(ByVal empresa As Integer, ByVal obra As String, ByVal codItem As String, ByVal numItemPed As Integer, ByVal codPedido As Integer) As DataSet
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarDetalhesItemPedidoMaterialApp"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarDetalhesItemPedidoMaterialAppRequest()

                request.codigo_empresa = empresa
                request.codigo_obra = obra
                request.cod_item = codItem
                request.numitem_ped = numItemPed
                request.cod_pedido = codPedido
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Service counterpart of ConsultarDetalhesItemPedidoMaterialApp, without an item number,
        ''' returning a DataSet.
        ''' </summary>
        Public Function ConsultarDetalhesItemPedidoServicoApp(ByVal empresa As Integer, ByVal obra As String, ByVal codItem As String, ByVal codPedido As Integer) As DataSet
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarDetalhesItemPedidoServicoApp"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarDetalhesItemPedidoServicoAppRequest()

                request.codigo_empresa = empresa
                request.codigo_obra = obra
                request.cod_item = codItem
                request.cod_pedido = codPedido
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Sends user, department and position and returns a DataSet; its request model type is the
        ''' same one that ContarPedidosAgrupados and ContarPedidos accept already built.
        ''' </summary>
        Public Function ContarItensPedidosPendentesAgrupadoPorEmpresaObraApp(ByVal usuario As String, ByVal departamento As String, ByVal cargo As String) As DataSet
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ContarItensPedidosPendentesAgrupadoPorEmpresaObraApp"

                Dim request As New UAUApi.Models.PedidoCompra.ContarItensPedidosPendentesAgrupadoPorEmpresaObraAppRequest()

                request.usuario = usuario
                request.departamento = departamento
                request.cargo = cargo
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Takes the same five arguments and fills the same field names as
        ''' ConsultarDetalhesItemPedidoMaterialApp, but uses its own request class and route; the
        ''' reply is a DataSet.
        ''' </summary>
        Public Function ConsultarAprovacaoPedidoMaterialApp(ByVal empresa As Integer, ByVal obra As String, ByVal codItem As String, ByVal numItemPed As Integer, ByVal codPedido As Integer) As DataSet
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarAprovacaoPedidoMaterialApp"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarAprovacaoPedidoMaterialAppRequest()

                request.codigo_empresa = empresa
                request.codigo_obra = obra
                request.cod_item = codItem
                request.numitem_ped = numItemPed
                request.cod_pedido = codPedido
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Service counterpart of ConsultarAprovacaoPedidoMaterialApp, with no item number,
        ''' returning a DataSet.
        ''' </summary>
        Public Function ConsultarAprovacaoPedidoServicoApp(ByVal empresa As Integer, ByVal obra As String, ByVal codItem As String, ByVal codPedido As Integer) As DataSet
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarAprovacaoPedidoServicoApp"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarAprovacaoPedidoServicoAppRequest()

                request.codigo_empresa = empresa
                request.codigo_obra = obra
                request.cod_item = codItem
                request.cod_pedido = codPedido
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Its field names use an _ped suffix, such as empresa_ped and obra_ped, rather than
        ''' codigo_empresa; RetornarVinculoPlItemPedido takes this same request model already built.
        ''' </summary>
        Public Function ConsultarSIsItemPedidoApp(ByVal empresaPed As Integer, ByVal obraPed As String, ByVal insumoPed As String, ByVal itemPed As Integer, ByVal codPedido As Integer) As DataSet
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ConsultarSIsItemPedidoApp"

                Dim request As New UAUApi.Models.PedidoCompra.ConsultarSIsItemPedidoAppRequest()

                request.empresa_ped = empresaPed
                request.obra_ped = obraPed
                request.insumo_ped = insumoPed
                request.item_ped = itemPed
                request.cod_pedido = codPedido
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function
        ''' <summary>
        ''' Material counterpart of AprovarPedidoCompraServicoApp, adding the item code and item
        ''' number. mensagemRetorno is again ByRef but only read into the request, so the caller's
        ''' variable is not changed by this method.
        ''' </summary>
        Public Function AprovarPedidoCompraMaterialApp(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String, ByVal itemPed As Integer, ByVal numPedido As Integer, ByRef mensagemRetorno As String, ByVal departamento As String, ByVal cargo As String, ByVal codJustificativa As Integer, ByVal obsJustificativa As String) As Boolean
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\AprovarPedidoCompraMaterialApp"

                Dim request As New UAUApi.Models.PedidoCompra.AprovarPedidoCompraMaterialAppRequest()

                request.codigo_empresa = empresa
                request.codigo_obra = obra
                request.insumo = insumo
                request.item_ped = itemPed
                request.num_pedido = numPedido
                request.mensagem_retorno = mensagemRetorno
                request.departamento = departamento
                request.cargo = cargo
                request.cod_justificativa = codJustificativa
                request.obs_justificativa = obsJustificativa
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The caller builds the request, so no field is set here; the body of a 200 reply is
        ''' returned as raw text without parsing, leaving JSON handling to the caller.
        ''' </summary>
        Public Function ContarPedidosAgrupados(ByVal request As UAUApi.Models.PedidoCompra.ContarItensPedidosPendentesAgrupadoPorEmpresaObraAppRequest) As String
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ContarPedidosAgrupados"

                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    ' Content is the body text as RestSharp exposes it; nothing in this method
                    ' checks that it is valid JSON before returning it.
                    Return response.Content
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Same request type and raw-text result as ContarPedidosAgrupados, sent to the
        ''' ContarPedidos route.
        ''' </summary>
        Public Function ContarPedidos(ByVal request As UAUApi.Models.PedidoCompra.ContarItensPedidosPendentesAgrupadoPorEmpresaObraAppRequest) As String
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\ContarPedidos"

                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return response.Content
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Takes a prebuilt RetornarItensPedidosPendentesEmpresaObraRequest and returns the reply
        ''' body as unparsed text on 200.
        ''' </summary>
        Public Function RetornarItensPedidosPendentesEmpresaObra(ByVal request As UAUApi.Models.PedidoCompra.RetornarItensPedidosPendentesEmpresaObraRequest) As String
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\RetornarItensPedidosPendentesEmpresaObra"

                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return response.Content
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Takes a prebuilt RetornarDetalhesItemPedidoRequest and returns the raw reply text;
        ''' errors follow the same CriarException path as the typed calls.
        ''' </summary>
        Public Function RetornarDetalhesItemPedido(ByVal request As UAUApi.Models.PedidoCompra.RetornarDetalhesItemPedidoRequest) As String
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\RetornarDetalhesItemPedido"

                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return response.Content
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reuses the ConsultarSIsItemPedidoApp request model, so both routes receive the same
        ''' fields, but this call returns the raw text instead of a DataSet.
        ''' </summary>
        Public Function RetornarVinculoPlItemPedido(ByVal request As UAUApi.Models.PedidoCompra.ConsultarSIsItemPedidoAppRequest) As String
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\RetornarVinculoPlItemPedido"

                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return response.Content
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Takes a prebuilt RetornarAprovacaoPedidoRequest and returns the reply body as text on
        ''' 200.
        ''' </summary>
        Public Function RetornarAprovacaoPedido(ByVal request As UAUApi.Models.PedidoCompra.RetornarAprovacaoPedidoRequest) As String
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\RetornarAprovacaoPedido"

                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return response.Content
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Sends a prebuilt AprovarPedidosRequest and returns the raw reply text; unlike the two
        ''' App approval methods, it returns text rather than a parsed Boolean, and it has no ByRef
        ''' message parameter.
        ''' </summary>
        Public Function AprovarPedidos(ByVal request As UAUApi.Models.PedidoCompra.AprovarPedidosRequest) As String
            Dim response As RestSharp.RestResponse = Nothing
            Try
                Resource = "PedidoCompra\AprovarPedidos"
                AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return response.Content
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
    End Class
End Namespace
