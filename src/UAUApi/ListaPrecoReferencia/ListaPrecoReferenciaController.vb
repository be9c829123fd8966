' Exposes Web API endpoints for reference price lists and the suppliers distributed to them,
' delegating all data access to the GerListaPrecoReferencia, GerPessoas, GerFornecedores,
' GerInsumosGeral and GerPermissoes components. Most read endpoints fetch recordsets and either
' serialize them straight to JSON or project their DataTable rows into API models, mapping DBNull
' columns to Nothing. The two supplier-writing endpoints share one chain:
' ValidarAtualizacaoItemFornecedor, which calls ValidarCamposObrigatorios and
' ValidarMultiplosDosItens, then a permission check, then InserirFornecedor, which saves and
' re-reads the supplier lists through RetornarListasFornecedoresPorListaReferencia. No state is
' kept between calls, components are created per call, and exceptions from private helpers are
' rethrown so the public action turns them into a server-error response.
Imports System.Text
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Repositorio
Imports UAUApi.Models.ListaPrecoReferencia

Namespace ListaPrecoReferencia
    ''' <summary>
    ''' Every action is routed under this versioned prefix; the class has no fields, so each request
    ''' works only with the components it creates itself.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/ListaPrecoReferencia")>
    Public Class ListaPrecoReferenciaController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Returns the supplier's reference-list records filtered by the status in the request,
        ''' handing the component's result to the shared helpers that turn the recordset view into a
        ''' DataSet and then into a JSON response.
        ''' </summary>
        <RouteAttribute("ConsultarListaPrecoReferenciaFornPorFornecedor")>
        Public Function ConsultarListaPrecoReferenciaFornPorFornecedor(request As ConsultarListaPrecoReferenciaFornPorFornecedorRequest) As IHttpActionResult
            Dim iDs As New UAUADODB.Recordset
            Dim compGerListaPrecoReferencia As New GerListaPrecoReferencia
            Dim listaPRFornInfo As New ListaPrecoReferForn

            Try
                Dim Ds = compGerListaPrecoReferencia.ConsultarListaPrecoReferenciaFornPorFornecedor(request.codigo_fornecedor, request.statuslista_fornecedor)

                ' DefaultView gives the result as the Recordset that RetornaDataSet converts.
                iDs = Ds.DefaultView

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(iDs))

            Catch ex As Exception
                ' Any failure in the component query or in the conversion becomes a server-error
                ' response built from the exception.
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Same flow as the previous action, but lists the items one supplier has on one reference
        ''' list; the three trailing arguments are fixed (False, empty text, -1), so no other option
        ''' of the component query is reachable from this endpoint.
        ''' </summary>
        <RouteAttribute("ConsultarItensListaPrecoReferenciaPorFornecedor")>
        Public Function ConsultarItensListaPrecoReferenciaPorFornecedor(request As ConsultarItensListaPrecoReferenciaPorFornecedorRequest) As IHttpActionResult
            Dim iDs As New UAUADODB.Recordset
            Dim compGerListaPrecoReferencia As New GerListaPrecoReferencia
            Dim ItensListaPrecoInfo As New ItensListaPrecoReferForn

            Try
                Dim Ds = compGerListaPrecoReferencia.ConsultarItensFornecedorListaPrecoReferencia(request.numero_lista, request.codigo_fornecedor, False, "", -1)
                iDs = Ds.DefaultView

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(iDs))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <RouteAttribute("GravarItensPrecoReferenciaForn")>
        Public Function GravarItensPrecoReferenciaForn(request As GravarItensPrecoReferenciaFornRequest) As IHttpActionResult
            Dim compGerListaPrecoReferencia As New GerListaPrecoReferencia
            Dim mensagem As String
            Dim msgs As String()
            Dim TodasMsgs As New List(Of String)
            Dim listaImportacao As New List(Of Talledex.UAU.Comp.Suprimentos.ListaPrecoReferencia.ItemAlteradoListaPrecoRefForn)
            Dim ResultCompra As ResultadoExecucao

            Try
                For Each itemRequest In request.listaitemprecoreferencia_forn
                    ' ConvertModelOrInfo builds the component item from each request item;
                    ' listaImportacao keeps the order in which the items were sent.
                    Dim itemImportacaoPO = Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Comp.Suprimentos.ListaPrecoReferencia.ItemAlteradoListaPrecoRefForn)(itemRequest, Nothing)

                    listaImportacao.Add(itemImportacaoPO)
                Next

                ' confirmar_lista is passed through to the component and also chooses the fallback
                ' text below when the component returns no message.
                ResultCompra = compGerListaPrecoReferencia.GravarItensPrecoReferenciaForn(listaImportacao, request.confirmar_lista, request.codigo_fornecedor, request.numero_lista, request.usralt_ilprf)
                mensagem = ResultCompra.Mensagem

                If Not mensagem Is Nothing And Not mensagem.Trim() = "" Then
                    ' The component joins several messages with '$'; for example Sucesso False
                    ' with Mensagem "A$B" gives the reply ["NOTOK", "A", "B"], and Sucesso True
                    ' with "X" gives ["OK", "X"].
                    msgs = mensagem.Split("$"c)
                    If ResultCompra.Sucesso Then
                        TodasMsgs.Add("OK")
                    Else
                        TodasMsgs.Add("NOTOK")
                    End If
                    TodasMsgs.AddRange(msgs)
                Else
                    ' A blank message is always answered as NOTOK, even when ResultCompra.Sucesso
                    ' is True, with a text that depends on whether the call was a confirmation or
                    ' a plain change.
                    If request.confirmar_lista Then
                        msgs = {"NOTOK",
                                "Impossível proceder com a confirmação das alterações realizadas"}
                    Else
                        msgs = {"NOTOK",
                                "Impossível proceder com as alterações sobre a lista de preços referência"}
                    End If
                    TodasMsgs = msgs.ToList
                End If
                ' Both outcomes are returned with HTTP 200, so callers must read the first list
                ' entry to know whether the save worked.
                Return Ok(TodasMsgs)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Converts codigo_pessoa with CLng, so a value that cannot be converted raises and is
        ''' answered as a server error; otherwise the endpoint returns whatever the component
        ''' reports about the supplier's link with the company.
        ''' </summary>
        <RouteAttribute("ExisteVinculoFornecedordaEmpresa")>
        Public Function ExisteVinculoFornecedordaEmpresa(request As ExisteVinculoFornecedordaEmpresaRequest) As IHttpActionResult
            Dim compGerPessoas As New GerPessoas
            Try
                Dim ExisteVinculo = compGerPessoas.ExisteVinculoFornecedorcomEmpresa(CLng(request.codigo_pessoa))

                Return Ok(ExisteVinculo)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Persists one supplier's participation in a reference list: first the supplier header
        ''' row, then each of its items, creating the list's own item row when the insumo is not yet
        ''' on the list. It runs only after ValidarAtualizacaoItemFornecedor has passed, which may
        ''' already have filled CodigoFornecedor from the CNPJ, and it returns the refreshed
        ''' supplier lists of the same list number.
        ''' </summary>
        Private Function InserirFornecedor(request As ListaFornecedorRequest) As List(Of ListaDistribuida)
            Dim compGerListaPrecoReferencia As New GerListaPrecoReferencia
            Dim repositorioListaPrecoFornInfo As ListaPrecoReferFornInfo
            Dim repositorioItensListaPrecoFornInfo As New List(Of ItensListaPrecoReferFornInfo)
            Dim repositorioItensListaPrecoInfo As ItensListaPrecoReferenciaInfo
            Dim compGerInsumosGeral As New GerInsumosGeral
            Dim unidade As String
            ' The authenticated login is upper-cased once and stamped as the changing user on the
            ' header and on every item row.
            Dim usuario As String = UCase(AutenticadorHandler.UsuarioAutenticado())

            Try
                ' Contact text passes through TrocarCaracteresEspeciais before saving, as do the
                ' item observations below; the minimum order values and the start and end dates
                ' are copied as sent.
                repositorioListaPrecoFornInfo = New ListaPrecoReferFornInfo() With {
                    .NumLista_lprf = request.NumeroLista,
                    .CodForn_lprf = request.CodigoFornecedor,
                    .ValorMinPedFOB_lprf = request.ValorMinimoPedFOB,
                    .ValorMinPedCIF_lprf = request.ValorMinimoPedCIF,
                    .DataInicio_lprf = request.DataInicio,
                    .DataTermino_lprf = request.DataTermino,
                    .Contato_lprf = MetodosGerais.TrocarCaracteresEspeciais(request.Contato),
                    .UsrAlt_lprf = usuario,
                    .DataAlt_lprf = DateTime.Now
                }

                ' The header is saved once per request, before the item loop; if this call raises,
                ' no item row of the request is written.
                compGerListaPrecoReferencia.GravarListaPrecoReferenciaForn(repositorioListaPrecoFornInfo)
                ' Item rows are only built here, not saved; each takes the list and supplier
                ' numbers from the request and the current time as both quotation date and change
                ' date.
                For Each itens In request.ItensPorFornecedor
                    repositorioItensListaPrecoFornInfo.Add(New ItensListaPrecoReferFornInfo() With {
                        .NumLista_ilprf = request.NumeroLista,
                        .CodForn_ilprf = request.CodigoFornecedor,
                        .CodIns_ilprf = itens.CodigoItem,
                        .Preco_ilprf = itens.PrecoItem,
                        .QtdeMinima_ilprf = itens.QtdeMinima,
                        .Multiplo_ilprf = itens.Multiplo,
                        .DiasEntrega_ilprf = itens.DiasEntrega,
                        .TipoFrete_ilprf = itens.TipoFrete,
                        .DataCot_ilprf = DateTime.Now,
                        .Observacao_ilprf = MetodosGerais.TrocarCaracteresEspeciais(itens.Observacao),
                        .UsrAlt_ilprf = usuario,
                        .Data_ilprf = DateTime.Now
                        })
                Next

                For Each fornecedores In repositorioItensListaPrecoFornInfo
                    ' When the list has no row for this insumo yet, one is created first; for
                    ' example a new insumo on list 12 gets a list row with quantity 0, price 0 and
                    ' the insumo's default unit, and only then the supplier's own price row is
                    ' written.
                    If compGerListaPrecoReferencia.ConsultarItensListaPrecoReferenciaPorChave(fornecedores.CodIns_ilprf, fornecedores.NumLista_ilprf).DefaultView.RecordCount = 0 Then

                        ' The unit is the insumo's default unit; validation has already rejected
                        ' insumos whose default unit came back empty in its own lookup.
                        unidade = compGerInsumosGeral.ConsultarInsumosGeralUnidadePadraoPorChaves(fornecedores.CodIns_ilprf).Unid_ins

                        repositorioItensListaPrecoInfo = New ItensListaPrecoReferenciaInfo() With {
                            .NumLista_ilpr = fornecedores.NumLista_ilprf,
                            .CodIns_ilpr = fornecedores.CodIns_ilprf,
                            .UsrAlt_ilpr = fornecedores.UsrAlt_ilprf,
                            .Observacao_ilpr = MetodosGerais.TrocarCaracteresEspeciais(fornecedores.Observacao_ilprf),
                            .Unidade_ilpr = unidade,
                            .DataCot_ilpr = DateTime.Now,
                            .Qtde_ilpr = 0,
                            .Preco_ilpr = 0
                        }
                        compGerListaPrecoReferencia.GravarItensListaPrecoReferencia(repositorioItensListaPrecoInfo)
                    End If
                    ' The supplier item is saved for every entry, whether or not a list row had to
                    ' be created just before.
                    compGerListaPrecoReferencia.GravarItensListaPrecoReferForn(fornecedores)
                Next

                ' The reply is re-read from the database rather than built from the request, so it
                ' shows every supplier of the list, not only the one just saved.
                Return RetornarListasFornecedoresPorListaReferencia(request.NumeroLista)

            Catch ex As Exception
                ' Exceptions go back unchanged to the calling action, which answers them as a
                ' server error.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Loads the reference lists matching the filters and fills each one with its items,
        ''' distributed suppliers, approvals and excluded works. For each list found this issues
        ''' four more component queries, and RetornarListasFornecedoresPorListaReferencia adds one
        ''' more per supplier, so the cost grows with both the number of lists and the number of
        ''' suppliers.
        ''' </summary>
        Private Function ConsultaListaPrecoReferencia(request As ConsultarListaPrecoReferenciaRequest) As List(Of UAUApi.Models.ListaPrecoReferencia.ListaPrecoReferencia)
            Dim compGerListaPrecoReferencia As New GerListaPrecoReferencia
            Dim repositorioItensReferencia As Talledex.UAU.Repositorio.ItensListaPrecoReferencia
            Dim repositorioObrasExcluidas As New ListaPrecoReferenciaObrasExcluidas
            Dim repositorioAprovacao As AprovacaoListaPrecoReferencia
            Try

                ' Nullable columns are mapped to Nothing through IsDBNull; columns read without
                ' that check, such as NumLista_lpr, DataVal_lpr, Status_lpr and Tipo_lpr, are
                ' assigned directly from the row.
                Dim ListastheSQL As List(Of UAUApi.Models.ListaPrecoReferencia.ListaPrecoReferencia) = (From item In compGerListaPrecoReferencia.ConsultarListaPrecoReferenciaComFiltros(request.NumeroLista,
                                                            request.DataValidade,
                                                            request.Status,
                                                            request.FornecedorCNPJ,
                                                            request.FornecedorCodigo).GetDataSet.Tables(0)
                        Select New UAUApi.Models.ListaPrecoReferencia.ListaPrecoReferencia With {
                        .CodigoLista = item("NumLista_lpr"),
                        .Descricao = item("Descricao_lpr"),
                        .CondicaoPagamento = If(IsDBNull(item("CondPgto_lpr")), Nothing, item("CondPgto_lpr").ToString),
                        .DataValidade = item("DataVal_lpr"),
                        .Status = item("Status_lpr"),
                        .UsuarioAlteracao = item("UrsAlt_lpr"),
                        .DataAlteracao = item("DataAlt_lpr"),
                        .Objeto = If(IsDBNull(item("Objeto_lpr")), Nothing, item("Objeto_lpr").ToString),
                        .Tipo = item("Tipo_lpr"),
                        .UFEntrega = If(IsDBNull(item("UFEntrega_lpr")), Nothing, item("UFEntrega_lpr").ToString),
                        .CodigoServicoFrete = If(IsDBNull(item("CodServFrete_lpr")), Nothing, item("CodServFrete_lpr").ToString),
                        .ControlaEstoque = If(IsDBNull(item("ControlaEst_lpr")), Nothing, item("ControlaEst_lpr").ToString),
                        .AcompanharEntrega = If(IsDBNull(item("AcompEntrega_lpr")), Nothing, item("AcompEntrega_lpr").ToString),
                        .RegraDiasPgto = If(IsDBNull(item("RegraDiasPgto_lpr")), Nothing, item("RegraDiasPgto_lpr").ToString)
                        }).ToList

                For Each item In ListastheSQL
                    ' Items are fetched with fixed options (False, two empty texts, -1, False), so
                    ' every list's items load the same way regardless of the request filters.
                    repositorioItensReferencia = compGerListaPrecoReferencia.ConsultarItensListaPrecoReferencia(item.CodigoLista, False, "", "", -1, False)
                    item.Itens = (From itens In repositorioItensReferencia.GetDataSet.Tables(0)
                                  Select New UAUApi.Models.ListaPrecoReferencia.ItensListaPrecoReferencia With {
                                        .CodigoCategoria = If(IsDBNull(itens("Codigo_cger")), Nothing, itens("Codigo_cger").ToString),
                                        .DescCategoria = If(IsDBNull(itens("Desc_cger")), Nothing, itens("Desc_cger").ToString),
                                        .Unidade = If(IsDBNull(itens("Unidade_ilpr")), Nothing, itens("Unidade_ilpr").ToString),
                                        .CodigoItem = If(IsDBNull(itens("CodIns_ilpr")), Nothing, itens("CodIns_ilpr").ToString),
                                        .PrecoItem = If(IsDBNull(itens("Preco_ilpr")), Nothing, itens("Preco_ilpr").ToString),
                                        .Origem = If(IsDBNull(itens("OrigemPreco_ilpr")), Nothing, itens("OrigemPreco_ilpr").ToString),
                                        .CodigoFornecedor = If(IsDBNull(itens("FornecOrigem_ilpr")), Nothing, itens("FornecOrigem_ilpr").ToString),
                                        .NomeFornecedor = If(IsDBNull(itens("Nome_pes")), Nothing, itens("Nome_pes").ToString),
                                        .Especificacao = If(IsDBNull(itens("Especi_ins")), Nothing, itens("Especi_ins").ToString),
                                        .DataCotacao = If(IsDBNull(itens("DataCot_ilpr")), Nothing, itens("DataCot_ilpr")),
                                        .UsuarioAlteracao = If(IsDBNull(itens("UsrAlt_ilpr")), Nothing, itens("UsrAlt_ilpr").ToString),
                                        .Quantidade = If(IsDBNull(itens("Qtde_ilpr")), Nothing, itens("Qtde_ilpr").ToString),
                                        .Observacao = If(IsDBNull(itens("Observacao_ilpr")), Nothing, itens("Observacao_ilpr").ToString)
                                  }).ToList

                    ' Reuses the same supplier loader as InserirFornecedor's reply, so both
                    ' endpoints return suppliers in the same ListaDistribuida shape with their
                    ' items attached.
                    item.ListasDistribuidas = RetornarListasFornecedoresPorListaReferencia(item.CodigoLista)

                    ' Each approval row becomes who approved and when; a list without approvals
                    ' gets an empty list, not Nothing.
                    repositorioAprovacao = compGerListaPrecoReferencia.ConsultarAprovacaoListaPrecoReferencia(item.CodigoLista)
                    item.Aprovacao = (From aprov In repositorioAprovacao.GetDataSet.Tables(0)
                                      Select New ListaAprovacao With {
                                            .Quem = If(IsDBNull(aprov("Usr_alpr")), Nothing, aprov("Usr_alpr").ToString),
                                            .DataAprov = If(IsDBNull(aprov("Data_alpr")), Nothing, aprov("Data_alpr"))
                                      }).ToList

                    ' Excluded works are read per list and mapped with their company and work
                    ' descriptions; every field except DataCadastro is turned into text.
                    repositorioObrasExcluidas = compGerListaPrecoReferencia.ConsultaObrasExcluidasListaPreco(item.CodigoLista)

                    item.ObrasExcluidas = (From itens In repositorioObrasExcluidas.GetDataSet.Tables(0)
                                           Select New ListaPrecoRefObrasExcluidas With {
                                            .NumLista = If(IsDBNull(itens("NumLista_lproe")), Nothing, itens("NumLista_lproe").ToString),
                                            .Empresa = If(IsDBNull(itens("Empresa_lproe")), Nothing, itens("Empresa_lproe").ToString),
                                            .Obra = If(IsDBNull(itens("Obra_lproe")), Nothing, itens("Obra_lproe").ToString),
                                            .DescEmpresa = If(IsDBNull(itens("Desc_emp")), Nothing, itens("Desc_emp").ToString),
                                            .DescObra = If(IsDBNull(itens("Descr_obr")), Nothing, itens("Descr_obr").ToString),
                                            .UsuarioCadastro = If(IsDBNull(itens("UsrCad_lproe")), Nothing, itens("UsrCad_lproe").ToString),
                                            .DataCadastro = If(IsDBNull(itens("DataCad_lproe")), Nothing, itens("DataCad_lproe"))
                                       }).ToList
                Next

                Return ListastheSQL

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reads the suppliers attached to a reference list and then, for each one, queries that
        ''' supplier's items on the same list, so a list with N suppliers costs N + 1 component
        ''' queries. Nullable columns become Nothing when DBNull and text otherwise, except the date
        ''' columns, which keep their raw values.
        ''' </summary>
        Private Function RetornarListasFornecedoresPorListaReferencia(numeroLista As Integer) As List(Of ListaDistribuida)
            Dim compGerFornecedores As New GerFornecedores
            Dim compGerListaPrecoReferencia As New GerListaPrecoReferencia
            Dim repositorioItensFornecedorListaPrecoReferencia As ItensListaPrecoReferForn
            Try
                Dim listaFornecedores As List(Of ListaDistribuida) = (From item In compGerFornecedores.ConsultarFornecedorListaPrecoReferencia(numeroLista, False).GetDataSet.Tables(0)
                                                                      Select New ListaDistribuida With {
                     .CodigoFornecedor = If(IsDBNull(item("Cod_pes")), Nothing, item("Cod_pes").ToString),
                     .Nome = If(IsDBNull(item("Nome_pes")), Nothing, item("Nome_pes").ToString),
                     .FisicaJuridica = If(IsDBNull(item("Tipo_pes")), Nothing, item("Tipo_pes").ToString),
                     .CPFCNPJ = If(IsDBNull(item("Cpf_pes")), Nothing, item("Cpf_pes").ToString),
                     .Email = If(IsDBNull(item("Email_pes")), Nothing, item("Email_pes").ToString),
                     .Status = If(IsDBNull(item("Status_lprf")), Nothing, item("Status_lprf").ToString),
                     .UsuarioAlteracao = If(IsDBNull(item("UsrAlt_lprf")), Nothing, item("UsrAlt_lprf").ToString),
                     .DataAlteracao = If(IsDBNull(item("DataAlt_lprf")), Nothing, item("DataAlt_lprf")),
                     .ValorMinimoPedFOB = If(IsDBNull(item("ValorMinPedFOB_lprf")), Nothing, item("ValorMinPedFOB_lprf").ToString),
                     .ValorMinimoPedCIF = If(IsDBNull(item("ValorMinPedCIF_lprf")), Nothing, item("ValorMinPedCIF_lprf").ToString),
                     .DataInicio = If(IsDBNull(item("DataInicio_lprf")), Nothing, item("DataInicio_lprf")),
                     .DataTermino = If(IsDBNull(item("DataTermino_lprf")), Nothing, item("DataTermino_lprf")),
                     .Contato = If(IsDBNull(item("Contato_lprf")), Nothing, item("Contato_lprf").ToString)
                 }).ToList

                For Each fornecedor As ListaDistribuida In listaFornecedores

                    ' The supplier code passed here is the text read from Cod_pes in the query
                    ' above.
                    repositorioItensFornecedorListaPrecoReferencia = compGerListaPrecoReferencia.ConsultarItensFornecedorListaPrecoReferencia(numeroLista, fornecedor.CodigoFornecedor, False, "", -1)

                    fornecedor.ItensPorFornecedor = (From item In repositorioItensFornecedorListaPrecoReferencia.GetDataSet.Tables(0)
                                                     Select New ItensPorFornecedor With {
                            .CodigoItem = If(IsDBNull(item("CodIns_ilprf")), Nothing, item("CodIns_ilprf").ToString),
                            .DescricaoItem = If(IsDBNull(item("Descr_ins")), Nothing, item("Descr_ins").ToString),
                            .Unidade = If(IsDBNull(item("Unidade_ilpr")), Nothing, item("Unidade_ilpr").ToString),
                            .CodigoCategoria = If(IsDBNull(item("Codigo_cger")), Nothing, item("Codigo_cger").ToString),
                            .DescricaoCategoria = If(IsDBNull(item("Desc_cger")), Nothing, item("Desc_cger").ToString),
                            .PrecoItem = If(IsDBNull(item("Preco_ilprf")), Nothing, item("Preco_ilprf").ToString),
                            .Especificacao = If(IsDBNull(item("Especi_ins")), Nothing, item("Especi_ins").ToString),
                            .DataCotacao = If(IsDBNull(item("DataCot_ilprf")), Nothing, item("DataCot_ilprf")),
                            .UsuarioAlteracao = If(IsDBNull(item("UsrAlt_ilprf")), Nothing, item("UsrAlt_ilprf").ToString),
                            .QtdeMinima = If(IsDBNull(item("QtdeMinima_ilprf")), Nothing, item("QtdeMinima_ilprf").ToString),
                            .Multiplo = If(IsDBNull(item("Multiplo_ilprf")), Nothing, item("Multiplo_ilprf").ToString),
                            .DiasEntrega = If(IsDBNull(item("DiasEntrega_ilprf")), Nothing, item("DiasEntrega_ilprf").ToString),
                            .TipoFrete = If(IsDBNull(item("TipoFrete_ilprf")), Nothing, item("TipoFrete_ilprf").ToString),
                            .Observacao = If(IsDBNull(item("Observacao_ilprf")), Nothing, item("Observacao_ilprf").ToString),
                            .DataAlteracao = If(IsDBNull(item("Data_ilprf")), Nothing, item("Data_ilprf"))
                            }).ToList
                Next

                Return listaFornecedores
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Runs all checks for the supplier-writing endpoints and sets Sucesso True only when
        ''' Mensagem ends up blank. The list, supplier code, CNPJ and insumo checks each assign
        ''' Mensagem instead of appending, so when several fail only the last failing one is
        ''' reported. It also changes the request: a supplier found by CNPJ fills an empty or zero
        ''' CodigoFornecedor, which InserirFornecedor then saves.
        ''' </summary>
        Private Function ValidarAtualizacaoItemFornecedor(request As ListaFornecedorRequest, login As String) As ResultadoExecucao
            Dim compListaPR As New GerListaPrecoReferencia
            Dim complGerPessoas As New GerPessoas
            Dim Resultado As New ResultadoExecucao
            Dim complGerInsumosGeral As New GerInsumosGeral
            Dim repositorioListaPR As Talledex.UAU.Repositorio.ListaPrecoReferencia
            Dim repositorioPessoa As New Talledex.UAU.Repositorio.Pessoas
            Dim repositorioInsumosDBInfoGeralList As List(Of InsumosGeralInfo)

            Try
                repositorioListaPR = compListaPR.ConsultarListaPrecoReferenciaPorChave(request.NumeroLista)
                ' A missing list and a list with any status above 0 are both rejected; only status
                ' 0 lets items be inserted.
                If repositorioListaPR.RowCount = 0 Then
                    Resultado.Mensagem = $"A lista {request.NumeroLista} não existe ou o usuário {login} não tem acesso."
                ElseIf repositorioListaPR.Status_lpr > 0 Then
                    Resultado.Mensagem = "Só é permitido inserir itens quando a lista de preço referência estiver no status '0 - Em aberto'!"
                End If

                ' CBool of the code is False only for zero or no value, so the existence check
                ' runs just for a non-zero supplier code.
                If CBool(request.CodigoFornecedor.GetValueOrDefault()) Then
                    If complGerPessoas.ConsultarPessoasPorChave(request.CodigoFornecedor).RowCount = 0 Then
                        Resultado.Mensagem = $"O código do fornecedor {request.CodigoFornecedor} não está cadastrado no sistema."
                    End If
                End If

                If Not String.IsNullOrEmpty(request.CPFCNPJ) Then
                    ' The CNPJ lookup asks only for active people, so an inactive supplier gets
                    ' the same message as an unknown one.
                    repositorioPessoa = complGerPessoas.ConsultarPessoasPorCpfCnpj(request.CPFCNPJ, EnumStatus.Ativos)
                    If repositorioPessoa.RowCount = 0 Then
                        Resultado.Mensagem = $"O CNPJ {request.CPFCNPJ} não está cadastrado no sistema ou está inativo."
                    Else
                        'Se não existir o codigo da pessoos está campo é obrigado e tem que preecher
                        If IsNothing(request.CodigoFornecedor) OrElse request.CodigoFornecedor = 0 Then
                            ' Takes cod_pes from the current row of the lookup; a non-zero code
                            ' sent in the request is kept as sent, even if it belongs to a
                            ' different person than the CNPJ.
                            request.CodigoFornecedor = repositorioPessoa.DefaultView.Fields("cod_pes").Value
                        End If
                    End If
                End If


                'Fim das validações do FORNECEDOR

                'Valida se a unidade padrão do insumo existe
                Dim itens As List(Of String) = request.ItensPorFornecedor.Select(Function(x) x.CodigoItem).ToList()

                ' Builds a quoted, comma-separated key list for the query, doubling single quotes
                ' and turning Nothing codes into empty text; for codes ["A1", "B'2"] the argument
                ' is 'A1','B''2'.
                Dim repositorioInsumosGeral As Talledex.UAU.Repositorio.InsumosGeral = complGerInsumosGeral.ConsultarInsumosGeralPorChaves("'" & String.Join("','", itens.Select(Function(x) If(x, String.Empty).Replace("'", "''")).ToArray()) & "'", True)

                repositorioInsumosDBInfoGeralList = (From item In repositorioInsumosGeral.GetDataSet.Tables(0)
                                                     Select New InsumosGeralInfo() With {
                     .Unid_ins = CType(item("UnidadePadrao"), String),
                     .Cod_ins = CType(item("Cod_ins"), String)
                 }).ToList()

                ' Insumos returned with an empty default unit are dropped here, so the next step
                ' counts them as missing.
                repositorioInsumosDBInfoGeralList = repositorioInsumosDBInfoGeralList.FindAll(Function(x) Not String.IsNullOrEmpty(x.Unid_ins))
                ' Keeps only the requested codes that have no match, comparing case-insensitively;
                ' for example a request of ["ab1", "X2"] where AB1 has unit UN and X2 has none
                ' leaves ["X2"], which the error message then names.
                itens = itens.FindAll(Function(x) repositorioInsumosDBInfoGeralList.FindIndex(Function(w) UCase(w.Cod_ins) = UCase(x)) = -1)

                If itens.Count <> 0 Then
                    Resultado.Mensagem = $"Os insumos ""{String.Join(", ", itens.ToArray())}"" não estão cadastrados no sistema ou não possuem unidade padrão."
                End If

                ' Mandatory-field rules are checked only once the list, supplier and insumo checks
                ' have left no message.
                If String.IsNullOrWhiteSpace(Resultado.Mensagem) Then
                    Resultado.Mensagem = ValidarCamposObrigatorios(request).Mensagem
                End If
                ' Multiples are checked last, so their message can appear only when every other
                ' check passed.
                If String.IsNullOrWhiteSpace(Resultado.Mensagem) Then
                    Resultado.Mensagem = ValidarMultiplosDosItens(request.ItensPorFornecedor)
                End If

                Resultado.Sucesso = (Resultado.Mensagem.Trim() = "")

                Return Resultado
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Checks each item's Multiplo and how it fits QtdeMinima, returning one block per failing
        ''' item (item code, message, blank line); an empty string means every item passed.
        ''' </summary>
        Private Function ValidarMultiplosDosItens(itensPorFornecedor As List(Of ItemPorFornecedorRequest)) As String
            Dim erroMultiplo As New StringBuilder()
            Try
                For Each item In itensPorFornecedor
                    Dim resultado As New ResultadoExecucao
                    ' Multiplo must first be numeric and then non-negative; divisibility is tested
                    ' only when both QtdeMinima and Multiplo are non-zero, so a zero in either
                    ' skips it.
                    If Not MetodosGerais.CampoValido(item.Multiplo.ToString(), Enumeradores.TipoDoCampo.Numerico, 0, False, False, "") Then
                        resultado.Mensagem = "O campo 'Multiplo' deve estar preenchido e no padrão correto. Deve ser numérico."
                    ElseIf MetodosGerais.Dbl(item.Multiplo) < 0 Then
                        resultado.Mensagem = "O valor do campo 'Multiplo' não deve ser negativo."
                    ElseIf Not MetodosGerais.Dbl(item.QtdeMinima) = 0 AndAlso Not MetodosGerais.Dbl(item.Multiplo) = 0 Then
                        ' QtdeMinima must be a whole multiple of Multiplo: 12 and 4 give 3 and
                        ' pass, while 10 and 4 give 2.5, which differs from CInt(2.5) = 2 and is
                        ' rejected.
                        Dim calculo As Double = MetodosGerais.Dbl(item.QtdeMinima) / MetodosGerais.Dbl(item.Multiplo)
                        If Not MetodosGerais.Dbl(calculo) = CInt(calculo) Then
                            resultado.Mensagem = "A quantidade mínima '" & item.QtdeMinima & "' informada não é válida para o valor múltiplo '" & item.Multiplo & "' definido no campo múltiplo."
                        End If
                    End If
                    ' Each item has its own ResultadoExecucao, so one item's message never carries
                    ' over to the next item's block.
                    If (resultado.Mensagem.Trim() <> "") Then
                        erroMultiplo.AppendLine($"Item: {item.CodigoItem}")
                        erroMultiplo.AppendLine(resultado.Mensagem)
                        erroMultiplo.AppendLine(" ")
                    End If
                Next
                Return erroMultiplo.ToString()
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Applies the mandatory-field rules configured for the list number: each configured
        ''' Campo_lprio name switches on one check below. Like the caller, each failing check
        ''' overwrites Mensagem, so only the last failure is returned.
        ''' </summary>
        Private Function ValidarCamposObrigatorios(request As ListaFornecedorRequest) As ResultadoExecucao
            Dim resultado As New ResultadoExecucao
            Dim compGerListaPrecoReferencia As New GerListaPrecoReferencia
            Try
                Dim camposObrigatorios As List(Of ListaPrecoReferenciaInfoObrigatoriasInfo) = compGerListaPrecoReferencia.ConsultarCamposObrigatoriosPorCodigoLista(request.NumeroLista).GetToList(Of ListaPrecoReferenciaInfoObrigatoriasInfo)

                ' For a mandatory CIF value the accepted range is 0 to 999999999999 inclusive; a
                ' missing or negative value and a value above the limit get different messages.
                If camposObrigatorios.FindIndex(Function(x) x.Campo_lprio = "ValorMinPedCIF_lprf") > -1 Then
                    If IsNothing(request.ValorMinimoPedCIF) OrElse request.ValorMinimoPedCIF < 0 Then
                        resultado.Mensagem = "A lista possui o campo obrigatório 'ValorMinimoPedCIF'. Então o campo deve ser preenchido com um valor numérico válido e máximo permitido (999999999999)."
                    ElseIf request.ValorMinimoPedCIF > 999999999999 Then
                        resultado.Mensagem = "O campo 'ValorMinimoPedCIF' deve ser preenchido com um valor numérico válido e máximo permitido (999999999999)."
                    End If
                End If

                ' Same range rule as the CIF check, applied to the FOB minimum order value.
                If camposObrigatorios.FindIndex(Function(x) x.Campo_lprio = "ValorMinPedFOB_lprf") > -1 Then
                    If IsNothing(request.ValorMinimoPedFOB) OrElse request.ValorMinimoPedFOB < 0 Then
                        resultado.Mensagem = "A lista possui o campo obrigatório 'ValorMinimoPedFOB'. Então o campo deve ser preenchido com um valor numérico válido e máximo permitido (999999999999)."
                    ElseIf request.ValorMinimoPedFOB > 999999999999 Then
                        resultado.Mensagem = "O campo 'ValorMinimoPedFOB' deve ser preenchido com um valor numérico válido e máximo permitido (999999999999)."
                    End If
                End If

                Dim itens As List(Of ItemPorFornecedorRequest) = request.ItensPorFornecedor

                ' When required, Multiplo must be present and non-negative on every item; inside
                ' the loop a later failing item replaces the message of an earlier one.
                If camposObrigatorios.FindIndex(Function(x) x.Campo_lprio = "Multiplo_ilprf") > -1 Then
                    For Each item In itens
                        If (IsNothing(item.Multiplo) OrElse item.Multiplo < 0) Then
                            resultado.Mensagem = $"A lista possui o campo obrigatório 'Multiplo'. Para o item '{item.CodigoItem}' o campo 'Multiplo' deve ser preenchido com um valor numérico válido."
                        End If
                    Next
                End If

                If camposObrigatorios.FindIndex(Function(x) x.Campo_lprio = "Observacao_ilprf") > -1 Then
                    For Each item In itens
                        ' Observacao is validated by CampoValido as text of at most 500
                        ' characters, and the message tells the caller it must be filled in.
                        If Not MetodosGerais.CampoValido(item.Observacao, Enumeradores.TipoDoCampo.Texto, 500, True, True, "") Then
                            resultado.Mensagem = $"A lista possui o campo obrigatório 'Observacao'. Para o item '{item.CodigoItem}' o campo 'Observacao' deve ser preenchido com no máximo 500 caracteres."
                        End If
                    Next
                End If

                Return resultado

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Updates a supplier's items on a reference list: validation first, then the change
        ''' permission on ALLISTAPRECOREF, then the same save as InserirFornecedores. Because
        ''' validation runs before the permission check, a user without permission still gets
        ''' BadRequest for invalid input.
        ''' </summary>
        <RouteAttribute("AtualizarItemFornecedor")>
        <Integracao>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Inserir Fornecedores", GetType(List(Of ListaDistribuida)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function AtualizarItemFornecedor(request As ListaFornecedorRequest) As IHttpActionResult
            Dim login As String = UCase(AutenticadorHandler.UsuarioAutenticado())
            Dim compPermissoes As New GerPermissoes

            Try

                Dim resultadoValidacao = ValidarAtualizacaoItemFornecedor(request, login)

                If Not resultadoValidacao.Sucesso Then
                    ' The BadRequest body carries the message left by the last failing validation.
                    Return ResponseHandler.BadRequest(resultadoValidacao.Mensagem, "")
                End If

                ' Requires the Alteracao permission; InserirFornecedores differs only by asking
                ' for Inclusao.
                Dim resultado = compPermissoes.UsuarioPossuiPermissao(login, "ALLISTAPRECOREF", EnumPermissaoUAU.Alteracao)

                If (Not resultado.TemPermissao) Then
                    Return ResponseHandler.NaoAutorizado(resultado.MensValidacao, "")
                End If

                ' InserirFornecedor receives the request as validation left it, including any
                ' supplier code filled from the CNPJ.
                Return Ok(InserirFornecedor(request))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Adds a supplier to a reference list through the same validation and save path as
        ''' AtualizarItemFornecedor, gated by the Inclusao permission instead.
        ''' </summary>
        <RouteAttribute("InserirFornecedores")>
        <Integracao>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Inserir Fornecedores", GetType(List(Of ListaDistribuida)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function InserirFornecedores(request As ListaFornecedorRequest) As IHttpActionResult
            Dim login As String = UCase(AutenticadorHandler.UsuarioAutenticado())
            Dim compPermissoes As New GerPermissoes

            Try

                Dim resultadoValidacao = ValidarAtualizacaoItemFornecedor(request, login)
                If Not resultadoValidacao.Sucesso Then
                    Return ResponseHandler.BadRequest(resultadoValidacao.Mensagem, "")
                End If

                Dim resultado = compPermissoes.UsuarioPossuiPermissao(login, "ALLISTAPRECOREF", EnumPermissaoUAU.Inclusao)

                If (Not resultado.TemPermissao) Then
                    Return ResponseHandler.NaoAutorizado(resultado.MensValidacao, "")
                End If

                Return Ok(InserirFornecedor(request))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Returns the reference lists matching the optional filters, each fully loaded with items,
        ''' suppliers, approvals and excluded works.
        ''' </summary>
        <RouteAttribute("ConsultarListaPrecoReferencia")>
        <Integracao>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Preço Referência", GetType(List(Of UAUApi.Models.ListaPrecoReferencia.ListaPrecoReferencia)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarListaPrecoReferencia(request As ConsultarListaPrecoReferenciaRequest) As IHttpActionResult
            Try
                ' Missing filters are replaced with fixed defaults (0, empty text, Date.MinValue,
                ' -1) before querying, so the filter method never receives Nothing.
                If IsNothing(request.NumeroLista) Then request.NumeroLista = 0
                If IsNothing(request.FornecedorCodigo) Then request.FornecedorCodigo = 0
                If IsNothing(request.FornecedorCNPJ) Then request.FornecedorCNPJ = ""
                If IsNothing(request.DataValidade) Then request.DataValidade = Date.MinValue
                If IsNothing(request.Status) Then request.Status = -1
                Return Ok(ConsultaListaPrecoReferencia(request))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

    End Class
End Namespace
