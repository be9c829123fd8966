' Web API controller for compositions and the inputs (insumos) inside them, under a versioned
' route prefix. Query actions each create a GerComposicoes manager, call one lookup and serialize
' the result through Utilitarios. Insert and batch-update actions turn request models into
' ComposicoesModelo objects through the two private RetornarModeloComposicoesGeral overloads,
' which rely on VerificaSeValorFoiInformado to flag each column as informed or not, and then hand
' those objects to AtualizacaoComposicoesEmLote.GravarComposicoesGeral. Outcomes go back through
' ResponseHandler: BadRequest for a rejected filter or an unsuccessful ResultadoExecucao, and
' ServerError for caught exceptions. The controller keeps no fields, so every action builds its
' own managers and no state is shared between requests.
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Obras
Imports UAUApi.Models.Composicoes

Namespace APIs.Composicoes
    ''' <summary>
    ''' Every action route below is appended to this prefix, and the version segment is bound from
    ''' the apiVersion route constraint, so a client calls the prefix followed by the action name,
    ''' for example .../Composicoes/InserirComposicoes.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/Composicoes")>
    Public Class ComposicoesController
        Inherits ApiController

        ''' <summary>
        ''' Responsável por retornar a model de atualização geral em lote .
        ''' </summary>
        Private Function RetornarModeloComposicoesGeral(request As InserirComposicoesRequest) As Talledex.UAU.Comp.ComposicoesModelo
            ' Builds one model for an insert. Each SetValueColumn call takes a column name, the
            ' request value and a Boolean flag. Fields that an insert must carry get a literal
            ' True; optional fields get the result of VerificaSeValorFoiInformado.
            Dim dadosRequest As New Talledex.UAU.Comp.ComposicoesModelo
            Try
                dadosRequest.SetValueColumn("codigo", request.codigo, True)
                dadosRequest.SetValueColumn("descricao", request.descricao, True)
                dadosRequest.SetValueColumn("unidade", request.unidade, True)
                ' status uses the default permitirVazio = True, so only Nothing marks it as not
                ' informed, and an empty string still counts as informed. A Byte 0 is passed as an
                ' extra argument for this column and for statusConfirmacao.
                dadosRequest.SetValueColumn("status", request.status, VerificaSeValorFoiInformado(request.status), CType(0, Byte))
                dadosRequest.SetValueColumn("statusConfirmacao", request.confirmado, True, CType(0, Byte))
                dadosRequest.SetValueColumn("producaoDeEquipe", request.prodEquipe, True)
                dadosRequest.SetValueColumn("tipoCusto", request.tipoCusto, True)
                dadosRequest.SetValueColumn("tipoComposicao", request.civilPes, True)
                ' categoria and the CAP and financial columns below use permitirVazio = False, so
                ' Nothing, "" and "   " are all flagged as not informed.
                dadosRequest.SetValueColumn("categoriaComp", request.categoria, VerificaSeValorFoiInformado(request.categoria, False))
                ' The user column comes from the authenticated caller, uppercased, and never from
                ' the request body. Inserts write it to "usuario", while the update overload
                ' writes "usuarioAlteracao".
                dadosRequest.SetValueColumn("usuario", AutenticadorHandler.UsuarioAutenticado.ToUpper(), True)
                dadosRequest.SetValueColumn("categoriaMovFin", request.categoriaMovFin, VerificaSeValorFoiInformado(request.categoriaMovFin, False))
                dadosRequest.SetValueColumn("CAP", request.CAP, VerificaSeValorFoiInformado(request.CAP, False))
                dadosRequest.SetValueColumn("CAPEstorno", request.CAPEstorno, VerificaSeValorFoiInformado(request.CAPEstorno, False))
                dadosRequest.SetValueColumn("CAPTransacaoFinanceira", request.CAPTransacaoFinanceira, VerificaSeValorFoiInformado(request.CAPTransacaoFinanceira, False))
                dadosRequest.SetValueColumn("NCM", request.NCM, VerificaSeValorFoiInformado(request.NCM, False))
                ' CEST, aplicacao, codigoServicoFiscal and controlaFVS use the permissive check,
                ' so a whitespace-only value such as " " is still flagged as informed here.
                dadosRequest.SetValueColumn("CEST", request.CEST, VerificaSeValorFoiInformado(request.CEST))
                dadosRequest.SetValueColumn("aplicacao", request.aplicacao, VerificaSeValorFoiInformado(request.aplicacao))
                dadosRequest.SetValueColumn("codigoServicoFiscal", request.codigoServicoFiscal, VerificaSeValorFoiInformado(request.codigoServicoFiscal))
                dadosRequest.SetValueColumn("controlaFVS", request.controlaFVS, VerificaSeValorFoiInformado(request.controlaFVS))
                ' The registration date is the server's current date with the time part dropped,
                ' so two inserts on the same day get the same value whatever the hour.
                dadosRequest.SetValueColumn("dataCadastro", Now.Date, True)

                Return dadosRequest
            Catch ex As Exception
                ' A bare Throw rethrows the exception with its stack intact. InserirComposicoes
                ' then catches it and turns it into a ServerError response.
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Responsável por retornar a model de atualização geral em lote a sobrecarga de requisição para a atualização de composições.
        ''' </summary>
        Private Function RetornarModeloComposicoesGeral(request As ComposicoesAtualizacaoRequest) As List(Of Talledex.UAU.Comp.ComposicoesModelo)
            ' Holds one model per requested composition, in request order. An empty
            ' listaComposicoesAtualizar yields an empty list.
            Dim listaComposicoesRetorno As New List(Of Talledex.UAU.Comp.ComposicoesModelo)
            Dim dadosRequest As Talledex.UAU.Comp.ComposicoesModelo
            Try

                ' If listaComposicoesAtualizar is Nothing, the For Each throws a
                ' NullReferenceException, which is rethrown and reaches AtualizarComposicoes as a
                ' ServerError.
                For Each composicao In request.listaComposicoesAtualizar

                    ' A fresh instance on each pass keeps column values from one composition from
                    ' leaking into the next.
                    dadosRequest = New Talledex.UAU.Comp.ComposicoesModelo

                    ' codigo is passed with a literal False flag, unlike the insert overload,
                    ' where it is passed with True.
                    dadosRequest.SetValueColumn("codigo", composicao.codigo, False)
                    ' In updates, almost every text field uses permitirVazio = False. A blank or
                    ' whitespace value is therefore flagged the same way as an absent one, rather
                    ' than as an explicit value.
                    dadosRequest.SetValueColumn("descricao", composicao.descricao, VerificaSeValorFoiInformado(composicao.descricao, False))
                    dadosRequest.SetValueColumn("unidade", composicao.unidade, VerificaSeValorFoiInformado(composicao.unidade, False))
                    dadosRequest.SetValueColumn("status", composicao.status, VerificaSeValorFoiInformado(composicao.status, False))
                    ' confirmado carries the same extra Byte 0 argument that the insert passes for
                    ' statusConfirmacao, but here it is flagged by the strict blank check rather
                    ' than True.
                    dadosRequest.SetValueColumn("statusConfirmacao", composicao.confirmado, VerificaSeValorFoiInformado(composicao.confirmado, False), CType(0, Byte))
                    dadosRequest.SetValueColumn("producaoDeEquipe", composicao.prodEquipe, VerificaSeValorFoiInformado(composicao.prodEquipe, False))
                    dadosRequest.SetValueColumn("tipoCusto", composicao.tipoCusto, VerificaSeValorFoiInformado(composicao.tipoCusto, False))
                    dadosRequest.SetValueColumn("tipoComposicao", composicao.civilPes, VerificaSeValorFoiInformado(composicao.civilPes, False))
                    dadosRequest.SetValueColumn("categoriaComp", composicao.categoria, VerificaSeValorFoiInformado(composicao.categoria, False))
                    ' The update records the authenticated user, uppercased, under
                    ' usuarioAlteracao. It is flagged True on each item whatever the request
                    ' contains.
                    dadosRequest.SetValueColumn("usuarioAlteracao", AutenticadorHandler.UsuarioAutenticado.ToUpper(), True)
                    dadosRequest.SetValueColumn("categoriaMovFin", composicao.categoriaMovFin, VerificaSeValorFoiInformado(composicao.categoriaMovFin, False))
                    dadosRequest.SetValueColumn("CAP", composicao.CAP, VerificaSeValorFoiInformado(composicao.CAP, False))
                    dadosRequest.SetValueColumn("CAPEstorno", composicao.CAPEstorno, VerificaSeValorFoiInformado(composicao.CAPEstorno, False))
                    dadosRequest.SetValueColumn("CAPTransacaoFinanceira", composicao.CAPTransacaoFinanceira, VerificaSeValorFoiInformado(composicao.CAPTransacaoFinanceira, False))
                    dadosRequest.SetValueColumn("NCM", composicao.NCM, VerificaSeValorFoiInformado(composicao.NCM, False))
                    dadosRequest.SetValueColumn("CEST", composicao.CEST, VerificaSeValorFoiInformado(composicao.CEST))
                    dadosRequest.SetValueColumn("aplicacao", composicao.aplicacao, VerificaSeValorFoiInformado(composicao.aplicacao))
                    dadosRequest.SetValueColumn("codigoServicoFiscal", composicao.codigoServicoFiscal, VerificaSeValorFoiInformado(composicao.codigoServicoFiscal))
                    dadosRequest.SetValueColumn("controlaFVS", composicao.controlaFVS, VerificaSeValorFoiInformado(composicao.controlaFVS))
                    ' Converts a dot decimal separator to a comma before storing, so "12.5"
                    ' becomes "12,5". Nothing passes through unchanged and is flagged as not
                    ' informed, and "" is flagged as informed because the permissive check is
                    ' used.
                    dadosRequest.SetValueColumn("porcQtdeExcedidaEntrega", If(Not IsNothing(composicao.porcQtdeExcedidaEntrega), composicao.porcQtdeExcedidaEntrega.Replace(".", ","), composicao.porcQtdeExcedidaEntrega), VerificaSeValorFoiInformado(composicao.porcQtdeExcedidaEntrega))
                    ' Same dot-to-comma conversion as above, for the excess-price percentage. For
                    ' example, "3.75" is stored as "3,75".
                    dadosRequest.SetValueColumn("porcPrecoExcedidoEntrega", If(Not IsNothing(composicao.porcPrecoExcedidoEntrega), composicao.porcPrecoExcedidoEntrega.Replace(".", ","), composicao.porcPrecoExcedidoEntrega), VerificaSeValorFoiInformado(composicao.porcPrecoExcedidoEntrega))
                    ' Same conversion for the reduced-price percentage. Only the first character
                    ' is not special-cased, so a value like ".5" becomes ",5".
                    dadosRequest.SetValueColumn("porcPrecoReduzidoEntrega", If(Not IsNothing(composicao.porcPrecoReduzidoEntrega), composicao.porcPrecoReduzidoEntrega.Replace(".", ","), composicao.porcPrecoReduzidoEntrega), VerificaSeValorFoiInformado(composicao.porcPrecoReduzidoEntrega))

                    ' The model is added only after all of its columns are set. A SetValueColumn
                    ' exception aborts the whole batch, and no partial list is returned.
                    listaComposicoesRetorno.Add(dadosRequest)
                Next

                Return listaComposicoesRetorno
            Catch ex As Exception
                Throw
            End Try

        End Function


        ''' <summary>
        ''' Returns False for Nothing. When permitirVazio is False, it also returns False if the
        ''' value's ToString trims to "". For example, "  " gives True by default and False with
        ''' permitirVazio = False. An Integer 0 gives "0" and so True in both modes.
        ''' </summary>
        Private Function VerificaSeValorFoiInformado(value As Object, Optional permitirVazio As Boolean = True) As Boolean
            Try
                Dim retorno As Boolean = Not IsNothing(value)
                ' AndAlso short-circuits, so ToString is only called after the Nothing check has
                ' passed and cannot throw on a null value.
                If retorno AndAlso permitirVazio = False Then retorno = Not value.ToString.Trim = ""
                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Consultar composições com filtro livre.
        ''' Condições de clausula não permitidas pelo método
        ''' Os comandos: UPDATE, ALTER, DROP, DELETE, INSERT, CREATE, INTO
        ''' podem causar erros nos dados do banco de dados.
        ''' </summary>
        ''' <remarks>
        ''' select * from Composicoes where codigo = '1000'
        ''' </remarks>
        ''' <returns>Retorna um objeto dinâmico do tipo List de Composições</returns>
        <Route("ConsultarComposicoesComFiltroLivre")> '' action
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Composicoes", GetType(List(Of UAUApi.Models.Composicoes.Composicoes)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarComposicoesComFiltroLivre(request As ComposicaoComFiltroRequest) As IHttpActionResult
            ' Starts as an empty list, so a filter that matches no rows returns 200 with an empty
            ' JSON array instead of Nothing.
            Dim obj As New List(Of UAUApi.Models.Composicoes.Composicoes)
            Dim manager As New Talledex.UAU.Comp.GerComposicoes
            Dim comp As New Talledex.UAU.Repositorio.Composicoes
            ' Keywords rejected in the free filter. The list is also echoed back in full in the
            ' BadRequest message.
            Dim comandosNaoPermitidos As New List(Of String) From {
                "UPDATE", "DROP", "ALTER", "DELETE",
                "INSERT", "CREATE", "INTO", "SP_RENAME"
                }

            Try
                ' Each keyword is matched only as a whole word, case-insensitively. The lookbehind
                ' and lookahead reject letters, digits and underscore on either side, so "update"
                ' or " Into " match while "UPDATED_AT" or "intoValor" do not. A Nothing filtro
                ' makes Regex.IsMatch throw, and that path ends in the outer ServerError.
                If comandosNaoPermitidos.Any(Function(x) Regex.IsMatch(request.filtro, $"(?<![A-Za-z0-9_]){Regex.Escape(x)}(?![A-Za-z0-9_])", RegexOptions.IgnoreCase)) Then
                    ' The message lists all blocked words joined with ", " on a new line after the
                    ' explanation.
                    Return ResponseHandler.BadRequest($"O filtro informado contém comandos não permitidos, verifique.{Environment.NewLine}Comandos não permitidos: {String.Join(", ", comandosNaoPermitidos.ToArray())}")
                End If
                ' This inner Try separates query failures, reported as BadRequest about field
                ' names or structure, from later mapping failures, which fall to the outer
                ' ServerError.
                Try
                    ' Replaces the empty Composicoes instance created above with the manager's
                    ' result for the raw filter text.
                    comp = manager.ConsultarComposicaoComFiltro(request.filtro)
                Catch ex As Exception
                    Return ResponseHandler.BadRequest("Não foí possível aplicar o filtro solicitado, verifique os nomes dos campos e a estrutura informada.")
                End Try

                ' Mapping is skipped when no rows came back, which leaves obj as the empty list
                ' created at the start.
                If comp.RowCount <> 0 Then
                    ' Converts each row of the result's DefaultView into a Composicoes model
                    ' through Utilitarios.RecordToList.
                    obj = Utilitarios.RecordToList(Of UAUApi.Models.Composicoes.Composicoes)(comp.DefaultView)
                End If
                Return Me.Ok(obj)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consultar composições onde a descrição começa ou
        ''' contém alguns caracteres digitados. 
        ''' Este método retorna as composições que contém ou começam com parte da descrição.
        ''' </summary>
        ''' <remarks>
        ''' Exemplo de descrição 'de alguns caracteres'
        ''' Retornará uma busca por 'de%alguns%caracteres'
        ''' </remarks>
        <Route("ConsultarComposicoesPorDescricao")> '' action
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Composicoes", GetType(DataTable))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarComposicoesPorDescricao(request As ComposicaoRequest) As IHttpActionResult
            Try
                Dim manager As New GerComposicoes
                Dim dt As New DataTable
                ' Only the first table of the returned DataSet is serialized. Building the
                ' description search is left to the manager.
                dt = manager.ConsultarComposicaoPorDescricao(request.descricao).GetDataSet.Tables.Item(0)
                Return Utilitarios.RetornaDataTableJson(dt)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consultar todas as composições existentes 
        ''' </summary>
        <Route("ConsultarTodasComposicoes")> '' action
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Composicoes todas as composições", GetType(DataSet))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarTodasComposicoes() As IHttpActionResult
            ' This action has no Try, so a lookup or serialization exception is not routed through
            ' ResponseHandler.ServerError and instead reaches the Web API pipeline.
            Dim manager As New GerComposicoes
            Dim dst As DataSet
            dst = manager.ConsultarTodasComposicoes.GetDataSet
            ' Unlike the other queries, the whole DataSet is serialized, not just its first table.
            Return Utilitarios.RetornaDataSetJson(dst)
        End Function

        ''' <summary>
        ''' Consultar a composição conforme seu código.
        ''' </summary>
        <Route("ConsultarComposicoesPorChave")> '' action
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Consultar composições por chave", GetType(DataTable))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarComposicoesPorChave(request As ComposicoesRequest) As IHttpActionResult
            Try
                Dim manager As New GerComposicoes
                Dim dt As New DataTable
                ' Looks up by request.codigo and returns the first table of the result as JSON.
                dt = manager.ConsultarComposicoesPorChave(request.codigo).GetDataSet.Tables.Item(0)
                Return Utilitarios.RetornaDataTableJson(dt)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Inserir uma nova composição. 
        ''' As composições inseridas pelo método são com status 0 - não integrada.
        ''' Caso o integrador identifique que o registro inserido já existe, pode utilizar o método de atualizar para compor este registro.
        ''' </summary>
        ''' <remarks>
        ''' Campos que são mapeados e devem ser enviados preenchidos:
        ''' (Código = codigo,Descrição = descricao, Unidade = unidade,
        ''' Tipo de custo = tipoCusto, Tipo composição (Civil/Pesada)= civilPes,
        ''' Categoria = categoria,Categoria de movimento financeiro = categoriaMovFin,
        ''' NCM = NCM, Código de serviço fiscal = codigoServicoFiscal, Controla FVS= controlaFVS)
        ''' Campos se enviados preencher com seu valorPadrão:
        ''' (Status = status, Confirmado = confirmado, Produção de equipe = prodEquipe, CAP = CAP,
        ''' CAP estorno = CAPEstorno, CAP transação financeira = CAPTransacaoFinanceira,
        ''' Aplicação = aplicação)
        ''' </remarks>
        <Route("InserirComposicoes")> '' action
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Inserir composições", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function InserirComposicoes(request As InserirComposicoesRequest) As IHttpActionResult
            Try
                Dim manager As New Talledex.UAU.Obras.AtualizacaoComposicoesEmLote
                ' This initial instance is overwritten by GravarComposicoesGeral's result before
                ' it is read.
                Dim resultadoExecucao As Talledex.UAU.Comp.ResultadoExecucao = New Talledex.UAU.Comp.ResultadoExecucao

                ' Builds a single model from the request and saves it with the single-argument
                ' overload. Model-building exceptions are rethrown and end in the ServerError
                ' catch.
                resultadoExecucao = manager.GravarComposicoesGeral(Me.RetornarModeloComposicoesGeral(request))

                ' On success, the response is 200 with no body. On failure, the manager's Mensagem
                ' is returned as the BadRequest text.
                If resultadoExecucao.Sucesso Then
                    Return Ok()
                Else
                    Return ResponseHandler.BadRequest(resultadoExecucao.Mensagem)
                End If

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Atualizar composições existentes no sistema.
        ''' Obs.: Caso envie o status igual 1-Integrada significa que o registro não poderá
        ''' ser modificado pela page de composições do sistema, desta forma as última alterações
        ''' realizadas na page precisam ter sido alteradas.
        ''' </summary>
        ''' <remarks>
        ''' Campos que são mapeados e podem ser modificados:
        ''' (Código = codigo,Descrição = descricao, Unidade = unidade,
        ''' Tipo de custo = tipoCusto, Tipo composição (Civil/Pesada)= civilPes,
        ''' Categoria = categoria,Categoria de movimento financeiro = categoriaMovFin,
        ''' NCM = NCM, Código de serviço fiscal = codigoServicoFiscal, Controla FVS= controlaFVS)
        ''' Campos se enviados preencher com seu valorPadrão:
        ''' (Status = status, Confirmado = confirmado, Produção de equipe = prodEquipe, CAP = CAP,
        ''' CAP estorno = CAPEstorno, CAP transação financeira = CAPTransacaoFinanceira,
        ''' Aplicação = aplicação)
        ''' </remarks>
        <Route("AtualizarComposicoes")> '' action
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Atualizar composições", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function AtualizarComposicoes(request As ComposicoesAtualizacaoRequest) As IHttpActionResult
            Try
                Dim manager As New Talledex.UAU.Obras.AtualizacaoComposicoesEmLote
                Dim resultadoExecucao As Talledex.UAU.Comp.ResultadoExecucao = New Talledex.UAU.Comp.ResultadoExecucao

                ' Passes the list built from listaComposicoesAtualizar, plus the uppercased
                ' authenticated user as a second argument, in addition to the usuarioAlteracao
                ' column set on each model.
                resultadoExecucao = manager.GravarComposicoesGeral(Me.RetornarModeloComposicoesGeral(request), AutenticadorHandler.UsuarioAutenticado.ToUpper)

                ' The batch result is all-or-nothing from the controller's view: one Sucesso flag
                ' and one Mensagem for the whole list.
                If resultadoExecucao.Sucesso Then
                    Return Ok()
                Else
                    Return ResponseHandler.BadRequest(resultadoExecucao.Mensagem)
                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consultar os insumos das composições.
        ''' </summary>
        ''' <remarks>
        ''' No retorno deste serviço também são informados
        ''' os preços dos insumos ou serviços das composições, 
        ''' estes serão para serem enviados as integrações via rest 
        ''' caso o composições for novo ou para atualizar o preço existente 
        ''' dentro da composição e a que foi precificada no sistema.
        ''' </remarks>
        <Route("ConsultarInsumosDaComposicao")> '' action
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Consultar insumos das composições.", GetType(DataTable))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarInsumosDaComposicao(request As ComposicoesRequest) As IHttpActionResult
            Try
                Dim manager As New GerComposicoes
                Dim dt As New DataTable
                ' Returns the first table of the inputs and prices lookup for the composition in
                ' request.codigo.
                dt = manager.ConsultarCompInsGeralPorServico(request.codigo).GetDataSet.Tables.Item(0)
                Return Utilitarios.RetornaDataTableJson(dt)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Inserir insumos dentro da composição
        ''' </summary>
        <Route("InserirInsumoComposicoesGeral")> '' action
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Inserir insumos nas composições", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function InserirInsumoComposicoesGeral(request As InsumoComposicaoGeralRequest) As IHttpActionResult
            Try
                Dim manager As New GerComposicoes
                Dim ResultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao

                ' Passes the five request fields positionally and lets
                ' ResponseHandler.OkResultadoExecusao shape the response from the returned result.
                Return ResponseHandler.OkResultadoExecusao(manager.GravarCompInsGeral(request.codComposicao, request.codInsumo, request.tipoItem, request.coeficiente, request.preco))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Inserir insumos nas composições pesadas
        ''' </summary>
        <Route("InserirInsumoComposicoesGeralPesada")> '' action
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Inserir insumo nas composições pesadas", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function InserirInsumoComposicoesGeralPesada(request As InsumoComposicaoGeralPesadaRequest) As IHttpActionResult
            Try
                Dim manager As New GerComposicoes
                Dim ResultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao

                ' The heavy variant passes the same five fields as InserirInsumoComposicoesGeral,
                ' followed by coefProd, coefImProd and dMT, in this positional order.
                Return ResponseHandler.OkResultadoExecusao(manager.GravarCompInsGeralPesada(request.codComposicao,
                                                            request.codInsumo, request.tipoItem, request.coeficiente,
                                                            request.preco, request.coefProd, request.coefImProd,
                                                            request.dMT))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Alterar o insumo já existente na composição
        ''' </summary>
        <Route("AlterarInsumoComposicoesGeral")> '' action
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Alterar insumos nas composições", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function AlterarInsumoComposicoesGeral(request As InsumoComposicaoGeralRequest) As IHttpActionResult
            Try
                Dim manager As New GerComposicoes
                Dim ResultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao

                ' Only the composition code, the input code, the coefficient and the price are
                ' passed. The request's tipoItem is not forwarded to AlterarCompInsGeral.
                Return ResponseHandler.OkResultadoExecusao(manager.AlterarCompInsGeral(request.codComposicao, request.codInsumo,
                                                                                       request.coeficiente, request.preco))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Alterar insumos nas composições pesadas
        ''' </summary>
        <Route("AlterarInsumoComposicoesGeralPesada")> '' action
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Alterar insumos nas composições pesadas.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function AlterarInsumoComposicoesGeralPesada(request As InsumoComposicaoGeralPesadaRequest) As IHttpActionResult
            Try
                Dim manager As New GerComposicoes
                Dim ResultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao

                ' Like the plain alteration, this call does not forward tipoItem. It adds
                ' coefProd, coefImProd and dMT after the price, in this positional order.
                Return ResponseHandler.OkResultadoExecusao(manager.AlterarCompInsGeralPesada(request.codComposicao,
                                                            request.codInsumo, request.coeficiente, request.preco,
                                                            request.coefProd, request.coefImProd, request.dMT))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

    End Class

End Namespace
