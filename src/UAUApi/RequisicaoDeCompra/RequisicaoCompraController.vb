' Exposes HTTP endpoints for listing, inspecting, approving and disapproving purchase
' requisitions. The read endpoints forward request fields to RequisicaoCompraIntegration and
' return its result through Ok. Approval and disapproval share one flow. They take the user from
' AutenticadorHandler, confirm the user exists and upper-case the name, and build one
' ObrasUsuarioValidacao per requisition. ValidaPermissaoEmpresaObraUsuario must then pass for the
' whole batch before each requisition is processed on its own, with each outcome collected into a
' result list. Approval also tries to generate a payment process through
' GerarProcessoAposUltimaAprovacao. The "DeCompra" routes write a mobile usage log and then
' delegate to these two actions.
Imports System.Net
Imports System.Net.Http
Imports System.Web.Http
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Suprimentos.MobileIntegration.RequisicaoDeCompra
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models
Imports UAUApi.Models.RequisicaoDeCompra
Namespace RequisicaoDeCompra
    <RoutePrefix("api/v{version:apiVersion}/RequisicaoCompra")>
    Public Class RequisicaoCompraController
        Inherits System.Web.Http.ApiController

        <Route("AprovarRequisicoesDeCompra")>
        Public Function AprovarRequisicoesDeCompra(request As AprovarRequisicoesCompraRequest) As IHttpActionResult
            Try
                ' A mobile usage entry is recorded for the authenticated user before delegating to
                ' AprovarRequisicoesCompra, whose response is returned unchanged. If logging
                ' throws, approval is never attempted.
                Dim usuario As String = AutenticadorHandler.UsuarioAutenticado()
                Dim logsUso As GerLogUsoSistema
                logsUso = New GerLogUsoSistema()
                logsUso.InserirLogUsoMobile(usuario, "AprovarRequisicoesDeCompra", "Aprovar requisição de compra")
                Return AprovarRequisicoesCompra(request)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("DesaprovarRequisicoesDeCompra")>
        Public Function DesaprovarRequisicoesDeCompra(request As DesaprovarRequisicoesCompraRequest) As IHttpActionResult
            Try
                ' Same pattern as the approval route: log the usage, then return the result of
                ' DesaprovarRequisicoesCompra.
                Dim usuario As String = AutenticadorHandler.UsuarioAutenticado()
                Dim logsUso As GerLogUsoSistema
                logsUso = New GerLogUsoSistema()
                logsUso.InserirLogUsoMobile(usuario, "DesaprovarRequisicoesDeCompra", "Desaprovar requisição de compra")
                Return DesaprovarRequisicoesCompra(request)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ListarRequisicoesCompraConfirmacao")>
        Public Function ListarRequisicoesCompraConfirmacao(request As RetornarRequisicaoCompraPendenteAgrupadasRequest) As IHttpActionResult
            Try
                Dim listaEmpObras As List(Of String) = New List(Of String)

                Dim logsUso As GerLogUsoSistema
                logsUso = New GerLogUsoSistema
                ' Each pair becomes "empresa|obra", with empresa passed through CInt; for example,
                ' empresa 3 and obra "OB01" give "3|OB01". A null or empty list leaves
                ' listaEmpObras empty.
                If request.listaEmpObras IsNot Nothing AndAlso request.listaEmpObras.Count > 0 Then
                    listaEmpObras = request.listaEmpObras.Select(Function(x) CStr(CInt(x.empresa)) + "|" + x.obra).ToList
                End If

                ' Paging, requisition number, supplier, query type and day count are forwarded
                ' unchanged. The usage log below is written only after this query returns, and it
                ' records request.usuario rather than the authenticated user.
                Dim requisicoesCompraAgrupas = New RequisicaoCompraIntegration().ConsultarRequisicoesCompraConfirmacao(request.usuario,
                request.departamento,
                request.cargo,
                listaEmpObras,
                request.Page,
                request.PageSize,
                request.numeroRequisicao,
                request.codFornecedor,
                request.tipoConsultaAprovacao,
                request.numero_dias)

                'grava log de uso com mensagem  de retorno de aprovações pendentes 
                logsUso.InserirLogUsoMobile(request.usuario, "ListarRequisicoesCompraConfirmacao", "Lista de requisições de compra pendentes de aprovação")
                Return Ok(requisicoesCompraAgrupas)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("RetornarRequisicoesCompra")>
        Public Function RetornarRequisicoesCompra(request As RequisicaoCompraPendenteRequest) As IHttpActionResult
            Try
                ' Takes a single Empresa/Obra filter instead of the "empresa|obra" list used by
                ' the grouped and count routes.
                Dim requisicoesCompra = New RequisicaoCompraIntegration().RetornarRequisicoesCompraPendentes(request.usuario, request.departamento, request.cargo, request.Empresa, request.Obra, request.NumeroRequisicao, request.codFornecedor)
                Return Ok(requisicoesCompra)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("RetornaQuantidadeRequisicoesCompraPendentesPorObra")>
        Public Function RetornaQuantidadeRequisicoesCompraPendentesPorObra(request As RetornarQuantidadeRequisicoesCompraPendentesRequest) As IHttpActionResult
            Try
                Dim listaEmpObras As List(Of String) = New List(Of String)
                If request.listaEmpObras IsNot Nothing AndAlso request.listaEmpObras.Count > 0 Then
                    listaEmpObras = request.listaEmpObras.Select(Function(x) CStr(CInt(x.empresa)) + "|" + x.obra).ToList
                End If

                ' Uses the same "empresa|obra" encoding as ListarRequisicoesCompraConfirmacao. An
                ' ApiValidateException becomes a 400 with its message, and any other exception
                ' becomes ServerError.
                Dim quantidadeRequisicoesCompra = New RequisicaoCompraIntegration().ConsultarQuantidadeRequisicoesCompraPendentesPorObra(request.usuario, request.departamento, request.cargo, listaEmpObras)
                Return Ok(quantidadeRequisicoesCompra)
            Catch ex As ApiValidateException
                Return BadRequest(ex.Message)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("RetornarItensRequisicaoCompra")>
        Public Function RetornarItensRequisicaoCompra(request As RetornarItensRequisicaoCompraRequest) As IHttpActionResult
            Try
                ' This route and the detail, planned-input and approval routes below share the
                ' Empresa, Obra and NumeroRequisicao key, add CodItem for item-level data, and
                ' return the integration result unchanged.
                Dim itensRequisicaoCompra = New RequisicaoCompraIntegration().ConsultarItensRequisicaoCompraPendente(request.Empresa, request.Obra, request.NumeroRequisicao)
                Return Ok(itensRequisicaoCompra)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("RetornarDetalhesItemRequisicaoCompra")>
        Public Function RetornarDetalhesItemRequisicaoCompra(request As RetornarDetalhesItemRequisicaoCompraRequest) As IHttpActionResult
            Try
                Dim detalhesItemRequisicaoCompra = New RequisicaoCompraIntegration().ConsultarDetalhesItemRequisicaoCompraPendente(request.Empresa, request.Obra, request.NumeroRequisicao, request.CodItem)
                Return Ok(detalhesItemRequisicaoCompra)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("RetornarInsumosPlanejadosItemRequisicaoCompra")>
        Public Function RetornarInsumosPlanejadosItemRequisicaoCompra(request As RetornarVinculoPLItemRequisicaoCompraRequest) As IHttpActionResult
            Try
                Dim insumosPLRequisicaoCompra = (New RequisicaoCompraIntegration()).ListarVinculoPLItemPedido(request.Empresa, request.Obra, request.NumeroRequisicao, request.CodItem)
                Return Ok(insumosPLRequisicaoCompra)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("RetornarAprovacoesItemRequisicaoCompra")>
        Public Function RetornarAprovacaoItemRequisicao(request As RetornarAprovacoesItemRequisicaoCompraRequest) As IHttpActionResult
            Try
                Dim aprovacaoItemPedido = New RequisicaoCompraIntegration().ConsultarAprovacoesItemRequisicaoCompra(request.Empresa, request.Obra, request.NumeroRequisicao, request.CodItem)
                Return Ok(aprovacaoItemPedido)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Passes True and a fixed origin text to GerarProcessoRequisicoesAposUltimaAprovacao.
        ''' numProcesso and ordemCompra come back by reference, and the caller treats a nonzero
        ''' numProcesso as a generated process.
        ''' </summary>
        Private Function GerarProcessoAposUltimaAprovacao(empresa As Short, obra As String, numeroRequisicao As Integer, usuario As String, ByRef numProcesso As Integer, ByRef ordemCompra As Integer) As Comp.ResultadoExecucao
            Dim rProcessoPagtoSimplificado As GerProcessoPagamentoSimplificado = New GerProcessoPagamentoSimplificado
            Try
                Return rProcessoPagtoSimplificado.GerarProcessoRequisicoesAposUltimaAprovacao(empresa, obra, numeroRequisicao, usuario, numProcesso, ordemCompra, True, "Mobile - UAU Aprovação")
            Catch ex As Exception
                Throw
            End Try
        End Function

        <Route("AprovarRequisicoesCompra")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function AprovarRequisicoesCompra(request As AprovarRequisicoesCompraRequest) As IHttpActionResult
            Try
                Dim resultadoExecucaoList As List(Of Comp.ResultadoExecucao)
                Dim resultadoExecucao As Comp.ResultadoExecucao
                Dim rRequisicoesCompra As DtoDadosAprovacaoRequisicaoCompra
                Dim rUsuarios As GerUsuarios
                Dim listaUsuarioObras As List(Of ObrasUsuarioValidacao)
                Dim rEmpresas As GerEmpresas
                Dim rObras As GerObras
                Dim usuario As String
                Dim resultado As IHttpActionResult
                Dim numProcesso, ordemCompra As Integer

                resultadoExecucaoList = New List(Of Comp.ResultadoExecucao)
                resultadoExecucao = New Comp.ResultadoExecucao
                rRequisicoesCompra = New DtoDadosAprovacaoRequisicaoCompra
                rUsuarios = New GerUsuarios
                listaUsuarioObras = New List(Of ObrasUsuarioValidacao)
                rEmpresas = New GerEmpresas
                rObras = New GerObras
                ' The acting user comes from the authenticated session, never from the request
                ' body.
                usuario = AutenticadorHandler.UsuarioAutenticado()

                ' *** Validações

                'Verifica se usuário existe ou se está ativo 
                'QUAAADO USUARIO É IDENTIFICADO A PARTIR DA SESSAO BASTA VERIFICAR SE O USUARIO FOI AUTENTICADO
                Dim rp As DAL.BusinessEntity
                ' The existence check uses the name exactly as authenticated; it is upper-cased
                ' only afterwards, for the permission list and the approval calls.
                rp = rUsuarios.ConsultarUsuarioPorChave(usuario)
                If (rp.RowCount = 0) Then

                    resultado = ResponseHandler.BadRequest($"Usuário <{usuario}>  não cadastrado .", "")
                    Return resultado
                End If
                usuario = usuario.ToUpper

                ' A null list is rejected with 400. An empty list passes every check and yields an
                ' empty result list.
                If (request.Requisicoes Is Nothing) Then
                    resultado = ResponseHandler.BadRequest("Nenhuma requisição de compra foi informada para aprovação.", "")
                    Return resultado
                End If

                'Como na rota estamos recebendo uma lista, vamos ter que popular todos os usuários para verificar se o usuario atualmente logado
                'possui uma linha de visão das empresas/obras 

                For Each req As AprovarRequisicaoCompraRequest In request.Requisicoes
                    ' Adds one entry per requisition, all carrying the same upper-cased user.
                    ' Repeated pairs cause no harm because the validation de-duplicates its
                    ' messages.
                    listaUsuarioObras.Add(New ObrasUsuarioValidacao With {.usuario = usuario, .empresa = req.Empresa, .obra = req.Obra})
                Next

                'verifica empresa X usuario e empresa/obra X usuario (obras onde o usuário não possui linha de visão)
                resultadoExecucao = ValidaPermissaoEmpresaObraUsuario(listaUsuarioObras)
                ' Any unknown user, inactive user, unknown empresa or obra, or missing access
                ' fails the whole batch before a single requisition is approved.
                If resultadoExecucao.Sucesso = False Then
                    resultado = ResponseHandler.BadRequest(resultadoExecucao.Mensagem, "")
                    Return resultado
                End If

                'Opções de aprovação definidas por departamento (Comprador, Gerente das obras múltiplas, aprovar pendências ...)
                If ((Not String.IsNullOrEmpty(request.Departamento)) AndAlso (Not rUsuarios.ValidarDepartamentoCargoExisteLotacaoUsuario(usuario.ToUpper(), request.Departamento, request.Cargo).Sucesso)) Then
                    resultado = BadRequest("Usuário não pertence ao departamento/cargo informado.")
                    Return resultado
                End If

                'valida se usuário informou um cargo sem especificar o departamento
                If ((Not String.IsNullOrEmpty(request.Cargo)) And (String.IsNullOrEmpty(request.Departamento))) Then
                    resultado = ResponseHandler.BadRequest("O cargo foi informado, portanto deverá também informar o departamento.", "")
                    Return resultado
                End If
                ' Fim das validações ----------------------------------------------------------------

                For Each req As AprovarRequisicaoCompraRequest In request.Requisicoes
                    ' Each requisition is approved on its own, and a failure does not stop the
                    ' loop, so the response holds one ResultadoExecucao per requisition in request
                    ' order.
                    resultadoExecucao = rRequisicoesCompra.AprovarRequisicaoCompra(req.Empresa, req.Obra, req.NumRequisicao, usuario, request.Departamento, request.Cargo, request.CodJustificativa, request.ObsJustificativa)
                    If resultadoExecucao.Sucesso Then

                        'No modelo mobile tbm deverá obedecer as regras de geração automática de processo
                        resultadoExecucao = GerarProcessoAposUltimaAprovacao(req.Empresa, req.Obra, req.NumRequisicao, usuario, numProcesso, ordemCompra)
                        If resultadoExecucao.Sucesso And numProcesso <> 0 Then
                            resultadoExecucao.LimparMensagem()
                            resultadoExecucao.Mensagem = $"A requisição de compra foi confirmada e o processo de pagamento gerado.{vbCrLf}Empresa: {req.Empresa} - {rEmpresas.ConsultarDescricaoEmpresa(req.Empresa)}{vbCrLf}Obra: {req.Obra} - {rObras.ConsultarDescricaoObra(req.Empresa, req.Obra)}{vbCrLf}Requisição: {req.NumRequisicao}{vbCrLf}Processo: {numProcesso}{vbCrLf}Ordem de compra: {ordemCompra}"
                        End If

                        ' Once approval has succeeded, the entry is marked successful whatever the
                        ' process step returned, and that step's message is kept.
                        resultadoExecucao.Sucesso = True
                    End If
                    ' Failed entries carry the requisition number in CampoValidado, so clients can
                    ' match results to the requisitions they sent.
                    If Not resultadoExecucao.Sucesso Then
                        resultadoExecucao.CampoValidado = req.NumRequisicao
                    End If

                    resultadoExecucaoList.Add(resultadoExecucao)
                Next
                Return Ok(Of List(Of Comp.ResultadoExecucao))(resultadoExecucaoList)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("DesaprovarRequisicoesCompra")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function DesaprovarRequisicoesCompra(request As DesaprovarRequisicoesCompraRequest) As IHttpActionResult
            Try
                Dim resultadoExecucaoList As List(Of Comp.ResultadoExecucao)
                Dim resultadoExecucao As Comp.ResultadoExecucao
                Dim rRequisicoesCompra As DtoDadosAprovacaoRequisicaoCompra
                Dim listaUsuarioObras As List(Of ObrasUsuarioValidacao)
                Dim usuario As String
                Dim resultado As IHttpActionResult

                resultadoExecucaoList = New List(Of Comp.ResultadoExecucao)
                resultadoExecucao = New Comp.ResultadoExecucao
                rRequisicoesCompra = New DtoDadosAprovacaoRequisicaoCompra
                Dim rUsuarios As GerUsuarios = New GerUsuarios
                listaUsuarioObras = New List(Of ObrasUsuarioValidacao)

                ' Follows the same validation order as approval, without the department and cargo
                ' checks.
                usuario = AutenticadorHandler.UsuarioAutenticado()

                'Verifica se usuário existe ou se está ativo 'QUAAADO USUARIO É IDENTIFICADO 
                'POR UMA SESSAO BASTA VERIFICAR SE EH USURIO AUTENTICADO
                Dim rp As DAL.BusinessEntity
                rp = rUsuarios.ConsultarUsuarioPorChave(usuario)
                If (rp.RowCount = 0) Then

                    resultado = ResponseHandler.BadRequest($"Usuário <{usuario}>  não cadastrado .", "")
                    Return resultado
                End If
                usuario = usuario.ToUpper

                If (request.Requisicoes Is Nothing) Then
                    resultado = ResponseHandler.BadRequest("Nenhuma requisição de compra foi informada.", "")
                    Return resultado
                End If

                'Como na rota estamos recebendo uma lista, vamos ter que popular todos os usuários para verificar se o usuário atualmente logado
                'possui uma linha de visão das empresas/obras
                For Each req As DesaprovarRequisicaoCompraRequest In request.Requisicoes
                    listaUsuarioObras.Add(New ObrasUsuarioValidacao With {.usuario = usuario, .empresa = req.Empresa, .obra = req.Obra})
                Next

                'verifica empresa X usuario e empresa/obra X usuario (obras onde o usuário não possui linha de visão)
                resultadoExecucao = ValidaPermissaoEmpresaObraUsuario(listaUsuarioObras)
                If resultadoExecucao.Sucesso = False Then
                    resultado = ResponseHandler.BadRequest(resultadoExecucao.Mensagem, "")
                    Return resultado
                End If

                For Each req As DesaprovarRequisicaoCompraRequest In request.Requisicoes
                    ' The justification code and text come from the request level and apply to
                    ' every requisition in the list. As with approval, failures do not stop the
                    ' loop and are tagged with their requisition number.
                    resultadoExecucao = rRequisicoesCompra.DesaprovarRequisicaoCompra(req.Empresa, req.Obra, req.NumRequisicao, usuario, request.CodJustificativaDesaprovacao, request.ObsJustificativaDesaprovacao)
                    If resultadoExecucao.Sucesso = False Then
                        resultadoExecucao.CampoValidado = req.NumRequisicao
                    End If
                    resultadoExecucaoList.Add(resultadoExecucao)
                Next
                Return Ok(Of List(Of Comp.ResultadoExecucao))(resultadoExecucaoList)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function


        ''' <summary>
        ''' Checks each (user, empresa, obra) entry for four things: the user exists and is active,
        ''' the empresa exists, the obra exists, and an ObrUsr row grants access. It collects
        ''' comma-separated lists of offenders instead of stopping at the first problem. The outcome
        ''' is a single ResultadoExecucao, and Sucesso is false when any list is non-empty.
        ''' </summary>
        Private Function ValidaPermissaoEmpresaObraUsuario(listaObras As List(Of ObrasUsuarioValidacao)) As Comp.ResultadoExecucao
            'Como a rota é só para um usuário logado, podemos validar as obras e empresas que ele possui acesso

            Dim rObrUsr As New Talledex.UAU.Repositorio.ObrUsr
            Dim resultadoExecucao As Comp.ResultadoExecucao
            resultadoExecucao = New Comp.ResultadoExecucao
            Dim obraInvalida As String = ""
            Dim empresaInvalida As String = ""
            Dim usuarioNaoCadastrado As String = ""
            Dim usuarioInativo As String = ""

            Dim usuarioExecutouAcao As Boolean

            Dim rEmpresas As Talledex.UAU.Comp.GerEmpresas
            Dim rObras As Talledex.UAU.Comp.GerObras

            rEmpresas = New Talledex.UAU.Comp.GerEmpresas
            rObras = New Talledex.UAU.Comp.GerObras

            Dim repUsuarios As Talledex.UAU.Repositorio.Usuarios

            repUsuarios = New Talledex.UAU.Repositorio.Usuarios

            Dim listValidacaoLinhaVisao As New List(Of ObrasUsuarioValidacao)

            Dim indexItemListValidacaoLinhaVisao As Integer
            Try

                ' Starts as a success; only the summaries after the loop can set it to false.
                resultadoExecucao.Sucesso = True
                'Ordenação por usuario + empresa  + obra

                listaObras = listaObras.OrderBy(Function(o) o.usuario).ThenBy(Function(o) o.empresa).ThenBy(Function(o) o.obra).ToList

                ' The list was sorted by user, empresa and obra, so the collected offender lists
                ' come out in that order.
                For Each obrasUsuario As ObrasUsuarioValidacao In listaObras

                    ' Validações de empresa existente não podem ser colocadas em uma FUNCTION ..

                    'verifica se passou usuário inativo??
                    usuarioExecutouAcao = False

                    repUsuarios = New Talledex.UAU.Repositorio.Usuarios
                    ' The login is embedded in the SQL text with its single quotes doubled. No row
                    ' means the user is not registered, and Status_usr = 1 means inactive. Either
                    ' case sets usuarioExecutouAcao, which later skips only the access check, not
                    ' the empresa and obra checks.
                    repUsuarios.loadDefaultView($"SELECT * FROM  Usuarios WHERE Login_usr = '{ obrasUsuario.usuario.Replace("'", "''") }'")
                    If (repUsuarios.RowCount = 0) Then
                        'Não é uma valid acao
                        usuarioExecutouAcao = True

                        ' De-duplicates by wrapping the list in ", " and ",". For example, with
                        ' "U1, U2" already collected, the text searched is ", U1, U2," and user U2
                        ' matches ", U2,", so it is not appended again. Both sides are
                        ' upper-cased, so the comparison ignores case.
                        If Not String.Concat(", ", usuarioNaoCadastrado.ToUpper, ",").Contains(String.Concat(", ", obrasUsuario.usuario.ToUpper, ",")) Then
                            usuarioNaoCadastrado = usuarioNaoCadastrado &
                                                   If(usuarioNaoCadastrado <> "", ", ", "") &
                                                   obrasUsuario.usuario
                        End If

                    ElseIf repUsuarios.Status_usr = 1 Then  'Usuário inativo
                        'Não é uma valid acao
                        usuarioExecutouAcao = True

                        ' Uses the same case-insensitive de-duplication for inactive users.
                        If Not String.Concat(", ", usuarioInativo.ToUpper, ",").Contains(String.Concat(", ", obrasUsuario.usuario.ToUpper, ",")) Then
                            usuarioInativo = usuarioInativo &
                                                   If(usuarioInativo <> "", ", ", "") &
                                                   obrasUsuario.usuario
                        End If
                    End If
                    ' validação de inative de usuario

                    'verifica se empresa existe e se está cadastrada

                    If (rEmpresas.ConsultarEmpresaChave(obrasUsuario.empresa).RowCount = 0) Then
                        ' Empresa numbers use the same wrap-and-search de-duplication. A missing
                        ' empresa skips the obra and access checks for this entry through Continue
                        ' For.
                        If Not String.Concat(", ", empresaInvalida, ",").Contains(String.Concat(", ", obrasUsuario.empresa, ",")) Then
                            empresaInvalida = empresaInvalida &
                                             If(empresaInvalida <> "", ", ", "") &
                                             obrasUsuario.empresa
                        End If
                        Continue For
                    End If

                    If (rObras.ConsultarObraChave(obrasUsuario.empresa, obrasUsuario.obra).RowCount = 0) Then
                        ' Obras are recorded as "empresa|obra". The collected list is upper-cased
                        ' for the search but appended in the original case. A missing obra skips
                        ' the access check.
                        If Not String.Concat(", ", obraInvalida.ToUpper, ",").Contains(String.Concat(", ", obrasUsuario.empresa, "|", obrasUsuario.obra.ToUpper, ",")) Then
                            obraInvalida = obraInvalida &
                                If(obraInvalida <> "", ", ", "") &
                                obrasUsuario.empresa & "|" & obrasUsuario.obra
                        End If
                        Continue For
                    End If

                    'se não passou nos anteriores, validar se usuário possui linha de visão

                    'Iremos validar se o usuário não possui linha de visão para o item atual do loop
                    If Not usuarioExecutouAcao Then
                        'verificar linha de visão

                        Dim rObrUsrUsuario As Talledex.UAU.Repositorio.ObrUsr

                        rObrUsrUsuario = New Repositorio.ObrUsr
                        ' Access exists when ObrUsr has a row for this (empresa, obra, usuario);
                        ' no row means the user lacks access to that obra.
                        rObrUsrUsuario.LoadByPrimaryKey(obrasUsuario.empresa, obrasUsuario.obra, obrasUsuario.usuario)

                        If rObrUsrUsuario.RowCount = 0 Then

                            'verificando em um array para montar a mensagem


                            indexItemListValidacaoLinhaVisao = listValidacaoLinhaVisao.FindIndex(Function(x) x.usuario.ToUpper = obrasUsuario.usuario.ToUpper)

                            ' Missing-access cases are grouped per user (compared ignoring case).
                            ' The first case creates an entry with its message prefix, and later
                            ' ones append ", empresa|obra" unless that pair is already listed.
                            If indexItemListValidacaoLinhaVisao = -1 Then
                                'Não existe item com validação de linha de visão para o usuário
                                listValidacaoLinhaVisao.Add(New ObrasUsuarioValidacao With {
                                  .usuario = obrasUsuario.usuario,
                                  .DescValidacao = $"O usuário '{obrasUsuario.usuario}' não tem acesso a(s) empresa(s) e obra(s) informada(s): ",
                                  .empObras = obrasUsuario.empresa & "|" & obrasUsuario.obra})
                            Else

                                'Atualizar lista de empresa|obra, caso a empresa|obra não foi relacionada ainda.
                                If Not String.Concat(", ", listValidacaoLinhaVisao(indexItemListValidacaoLinhaVisao).empObras.ToUpper, ",").Contains(String.Concat(", ", obrasUsuario.empresa, "|", obrasUsuario.obra.ToUpper, ",")) Then
                                    listValidacaoLinhaVisao(indexItemListValidacaoLinhaVisao).empObras = listValidacaoLinhaVisao(indexItemListValidacaoLinhaVisao).empObras & ", " & obrasUsuario.empresa & "|" & obrasUsuario.obra
                                End If
                            End If
                        End If

                    End If

                Next

                ' The unregistered, inactive and empresa summaries are assigned to Mensagem in
                ' that order, while the obra and access summaries below go through AddMensagem.
                If Not String.IsNullOrEmpty(usuarioNaoCadastrado) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Usuário(s) informado(s) não cadastrado(s) no sistema: " & usuarioNaoCadastrado
                End If

                If Not String.IsNullOrEmpty(usuarioInativo) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Usuário(s) informado(s) inativo(s): " & usuarioInativo
                End If

                If Not String.IsNullOrEmpty(empresaInvalida) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Empresa(s) informada(s) não cadastrada(s) no sistema: " & empresaInvalida
                End If

                If Not String.IsNullOrEmpty(obraInvalida) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.AddMensagem("Obra(s) informada(s) não cadastrada(s) no sistema: " & obraInvalida)
                End If

                ' Adds one message per user lacking access, made of that user's prefix followed by
                ' the user's empresa|obra list.
                For Each linhaVisao In listValidacaoLinhaVisao
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.AddMensagem(linhaVisao.DescValidacao & linhaVisao.empObras)
                Next

                Return resultadoExecucao

            Catch ex As Exception
                Throw
            End Try

        End Function

    End Class
End Namespace
