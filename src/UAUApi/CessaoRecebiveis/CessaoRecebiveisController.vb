' Registers, looks up, approves and generates sales for contracts stored through VendaCarteira,
' exposed as Web API endpoints. Each endpoint checks its input first and returns BadRequest text
' when a rule fails; exceptions turn into ResponseHandler.ServerError, except where an endpoint
' throws before its Try. InserirContrato takes the longest path. It validates the request, checks
' permission keys and work access, then loads and recalculates the requested installments before
' any transaction. It inserts the contract and its child rows inside one transaction and may call
' ProcessarGeracaoVenda after the commit. The private helpers build raw SQL with doubled single
' quotes and map DataSet rows or calculated installments onto Info objects, stamping the rows they
' build with the upper-cased authenticated user and the current time.
Imports System.Linq
Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Web.Http
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAU.CalculoParcelas.Services.Interfaces
Imports UAUApi.Models.CessaoRecebiveis

Namespace CessaoRecebiveis
    ''' <summary>
    ''' The controller holds no fields, so every request reads the authenticated user again and
    ''' creates its own managers and repositories.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/CessaoRecebiveis")>
    Public Class CessaoRecebiveisController
        Inherits ApiController

#Region "Endpoints"

        ''' <summary>
        ''' Consulta uma cessão de recebíveis
        ''' </summary>
        ''' <param name="dataContrato">Filtrar pela data do contrato</param>
        ''' <param name="nomeContrato">Filtrar pelo nome do contrato</param>
        ''' <param name="comprador">Filtrar pelo comprador</param>
        ''' <param name="chaveVenda">Filtrar pela venda gerada do contrato</param>
        ''' <param name="mostraHistorico">Filtro de grid de histórico de reajuste</param>
        ''' <returns>Retorna os contratos de cessão de recebíveis encontrados.</returns>
        <HttpGet()>
        <Route("ConsultarContrato")>
        <Integracao()>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.OK, "Consulta de cessão de recebíveis.", GetType(GetContratoModel))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function ConsultarContrato(Optional dataContrato As String = "", Optional nomeContrato As String = "", Optional comprador As Int32 = 0, Optional chaveVenda As String = "", Optional mostraHistorico As Boolean = False) As IHttpActionResult
            ' mostraHistorico does not count as a filter, and comprador 0 counts as absent. A call
            ' that carries only mostraHistorico=true therefore gets this BadRequest.
            If String.IsNullOrEmpty(dataContrato) AndAlso String.IsNullOrEmpty(nomeContrato) AndAlso comprador = 0 AndAlso String.IsNullOrEmpty(chaveVenda) Then
                Return BadRequest($"Nenhum filtro foi informado!")
            Else

                ' The key must split into exactly three pipe-separated parts: "1|OBRA|10" passes,
                ' while "1|OBRA" or "1|O|1|2" fails. The parts themselves are not checked here. A
                ' whitespace-only key counts as a filter in the test above but skips this format
                ' test.
                If Not String.IsNullOrWhiteSpace(chaveVenda) AndAlso chaveVenda.Split("|"c).Length <> 3 Then
                    Return BadRequest($"A Chave da venda informada está no formato errado. Use Empresa|Obra|NumeroVenda.")
                End If

                ' Both bounds are inclusive and fall at midnight, so a parsed value such as
                ' 31/12/2100 10:00 is already greater than maxDate and is rejected.
                Dim minDate As New DateTime(1900, 1, 1)
                Dim maxDate As New DateTime(2100, 12, 31)

                If Not String.IsNullOrEmpty(dataContrato) Then
                    Dim dataContratoDate As DateTime
                    ' TryParse uses the server's current culture, so a value like 03/04/2024 can
                    ' be read as either day-first or month-first. Only the original string, not
                    ' this parsed date, is passed on to the query.
                    If Not DateTime.TryParse(dataContrato, dataContratoDate) Then
                        Return BadRequest($"A data informada não é válida! Valor: {dataContrato}")
                    End If

                    If dataContratoDate < minDate OrElse dataContratoDate > maxDate Then
                        Return BadRequest($"A data informada está fora do intervalo permitido ({minDate:dd/MM/yyyy} a {maxDate:dd/MM/yyyy}). Valor: {dataContrato}")
                    End If
                End If

                Try

                    ' All filters go to ConsultaVendaCarteira exactly as received, including the
                    ' empty defaults. The rows come back as a repository whose DefaultView is
                    ' converted to a DataSet for mapping.
                    Using gerVenda = New Comp.GerVenda
                        Dim repVendaCarteira = gerVenda.ConsultaVendaCarteira(dataContrato, nomeContrato, comprador, chaveVenda, mostraHistorico)
                        Dim getContratoList As List(Of GetContratoModel) = PreencherCessaoRecebiveis(Comp.MetodosGerais.RetornaDataSet(repVendaCarteira.DefaultView))

                        Return Ok(getContratoList)

                    End Using

                Catch ex As Exception
                    ' This covers failures in the query as well as conversion errors raised while
                    ' PreencherCessaoRecebiveis maps the rows.
                    Return ResponseHandler.ServerError(ex)
                End Try
            End If
        End Function

        ''' <summary>
        ''' Cadastra um contrato em cessão de recebíveis.
        ''' </summary>
        ''' <returns>Retorna uma mensagem de sucesso caso o cadastro seja bem sucedido.</returns>
        <HttpPost()>
        <Route("InserirContrato")>
        <Integracao()>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.OK, "Cadastro de cessão de recebíveis.", GetType(String))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function InserirContrato(request As PostContratoRequest) As IHttpActionResult
            ' The body is Nothing when it is missing or could not be bound to PostContratoRequest.
            If request Is Nothing Then
                Return BadRequest("Request inválido.")
            End If

            ' Data validation runs before the permission checks, so a caller without permission
            ' still receives the list of invalid fields. An empty string means every check passed.
            Dim validacaoRequest = ValidarParametrosVendaCarteira(request)
            If Not String.IsNullOrEmpty(validacaoRequest) Then
                Return BadRequest(validacaoRequest)
            End If

            ' The upper-cased login is reused for the permission checks, the ObrUsr access filters
            ' and the UsrCad stamps on every row created below.
            Dim usuarioLog = UCase(AutenticadorHandler.UsuarioAutenticado())
            Dim gerPermissoes = New Comp.GerPermissoes()
            ' Registering needs ManutencaoVendaCarteira. Generating the sale also needs
            ' ManutencaoVendaCarteiraAprovar and ManutencaoVendaCarteiraGerarVenda, checked
            ' before anything is written.
            Dim validaPermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLog, "VEVENDACARTEIRA", EnumPermissaoUAU.ManutencaoVendaCarteira)
            If Not validaPermissao.TemPermissao Then
                Return ResponseHandler.NaoAutorizado(validaPermissao.MensValidacao)
            End If
            If request.GerarVendaDoContrato Then
                validaPermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLog, "VEVENDACARTEIRA", EnumPermissaoUAU.ManutencaoVendaCarteiraAprovar)
                If Not validaPermissao.TemPermissao Then
                    Return ResponseHandler.NaoAutorizado(validaPermissao.MensValidacao)
                End If
                validaPermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLog, "VEVENDACARTEIRA", EnumPermissaoUAU.ManutencaoVendaCarteiraGerarVenda)
                If Not validaPermissao.TemPermissao Then
                    Return ResponseHandler.NaoAutorizado(validaPermissao.MensValidacao)
                End If
            End If

            ' ValidarParametrosVendaCarteira only checked that these works exist. This step checks
            ' that the user has an ObrUsr row for each pair and returns one message naming all
            ' pairs without access.
            If request.Obras IsNot Nothing AndAlso request.Obras.Count > 0 Then
                Dim validacaoUsuarioObra = ValidarUsuarioPermissaoObras(request.Obras, usuarioLog)
                If Not String.IsNullOrEmpty(validacaoUsuarioObra) Then
                    Return BadRequest(validacaoUsuarioObra)
                End If
            End If

            ' Both variables are declared outside the Try so the Catch can see them.
            ' hasTransaction is True only between BeginTransaction and CommitTransaction, so an
            ' exception before the transaction starts, or after the commit, causes no rollback.
            Dim transaction As TransactionMgr = Nothing
            Dim hasTransaction As Boolean = False
            Try
                ' The contract info is built before any database write. It dereferences
                ' request.PeriodoParcelas, so a request without a period fails here and ends in
                ' ServerError.
                Dim infoVendaCarteira = PreencherInfoVendaCarteira(request, request.GerarVendaDoContrato)
                Dim asListContasReceber As List(Of ContasReceberInfo) = Nothing
                Dim asListParcelaCalculada As List(Of clsParcelaCalculada) = Nothing
                Dim h_mensagem = String.Empty
                Dim genCod As Integer = 0
                Dim listReceberRecebida As List(Of VendaCarteiraReceberRecebidaInfo) = Nothing
                Dim listObra As List(Of VendaCarteiraObraInfo) = Nothing
                Dim listParcela As List(Of VendaCarteiraParcelaInfo) = Nothing

                ' The installment lookup and recalculation happen before the transaction starts
                ' and only read data. Installments that are not found do not stop the insert: they
                ' are only collected in h_mensagem, and the contract is created with the
                ' installments that were found.
                If request.Parcelas IsNot Nothing AndAlso request.Parcelas.Count > 0 Then
                    asListContasReceber = ConsultarParcelasInformadas(request.Parcelas, request.PeriodoParcelas.Inicio, request.PeriodoParcelas.Fim, usuarioLog)
                    If asListContasReceber IsNot Nothing AndAlso asListContasReceber.Count > 0 Then
                        Dim gerVendaCarteira = New Vendas.GerVendaCarteira
                        ' The installments are recalculated with the current moment as the
                        ' reference date. Their values feed the rows written by
                        ' PreencherReceberRecebida.
                        asListParcelaCalculada = gerVendaCarteira.CalculaParcelas(asListContasReceber, DateTime.Now, Nothing)
                    End If
                    ' ConsultarParcelasInformadas always returns a list, possibly empty. When
                    ' nothing matched, every requested installment appears in this message.
                    h_mensagem = ValidarParcelasInformadas(request.Parcelas, asListContasReceber)
                End If

                ' Everything written from here to CommitTransaction belongs to one unit. An
                ' exception in between reaches the Catch while hasTransaction is still True.
                transaction = TransactionMgr.ThreadTransactionMgr()
                transaction.BeginTransaction()
                hasTransaction = True

                Using gerVenda As New Comp.GerVenda()
                ' The returned id becomes the foreign key for every child row built below. A value
                ' of 0 is treated further down as a failed creation.
                genCod = gerVenda.InserirCessaoRecebiveis(infoVendaCarteira)

                listReceberRecebida = Nothing
                listObra = Nothing
                listParcela = Nothing

                ' Calculated installments take priority: the works, installment types and copied
                ' rows are all derived from them, and request.Obras is ignored. Without
                ' installments, only the requested works are stored. With neither, all three lists
                ' stay Nothing when passed to InserirDadosCessaoRecebiveis.
                If asListParcelaCalculada IsNot Nothing AndAlso asListParcelaCalculada.Count > 0 Then
                    listReceberRecebida = PreencherReceberRecebida(asListParcelaCalculada, genCod, request.DataVenda)
                    listObra = PreencherObras(asListParcelaCalculada, genCod)
                    listParcela = PreencherParcelas(asListParcelaCalculada, genCod)
                ElseIf request.Obras IsNot Nothing AndAlso request.Obras.Count > 0 Then
                    listObra = PreencherObrasRequest(request.Obras, genCod)
                End If

                gerVenda.InserirDadosCessaoRecebiveis(listObra, listParcela, listReceberRecebida)
                End Using

                ' The commit happens before the result message is built and before any sale is
                ' generated. hasTransaction is cleared immediately so a later exception does not
                ' try to roll back.
                transaction.CommitTransaction()
                hasTransaction = False

                ' The fixed explanation is prepended only when some requested installments were
                ' missing. The list of those installments stays after it.
                If Not String.IsNullOrEmpty(h_mensagem) Then
                    h_mensagem = "Algumas parcelas da requisição não foram encontradas no sistema:" & vbNewLine & " ==> Verifique se elas estão em contas a receber." & vbNewLine & " ==> Verifique se o usuário autenticado tem acesso as obras das parcelas." & vbNewLine & " ==> Verifique se as parcelas não estão vinculadas a outro contrato." & vbNewLine & " ==> Verifique se elas estão em securitização." & vbNewLine & h_mensagem
                End If

                ' The id is checked only after the commit, so a zero id returns BadRequest and
                ' nothing is rolled back.
                If genCod > 0 Then
                    ' The contract and its child rows are already committed here. The
                    ' permissions were checked before the insert; a failed sale still leaves the
                    ' contract saved, and the caller only sees the sale message.
                    If request.GerarVendaDoContrato Then
                        Dim resultadoVenda As Comp.ResultadoExecucao = ProcessarGeracaoVenda(genCod, request.Empresa, request.ObraVenda, request.ModeloVendas, request.ProdutoVenda, infoVendaCarteira.CompradorCarteira_vc, request.ValorTotalVenda, request.DataVenda)
                        ' The success flag of the sale result is not inspected here. The response
                        ' is 200 even when the sale failed, and only its message tells the
                        ' difference.
                        Return Ok($"Contrato de cessão de recebíveis de número {genCod} criado." & vbNewLine & h_mensagem & vbNewLine & resultadoVenda.Mensagem)
                    Else
                        Return Ok($"Contrato de cessão de recebíveis de número {genCod} criado." & vbNewLine & h_mensagem)
                    End If
                Else
                    Return BadRequest("Não foi possível criar o contrato.")
                End If

            Catch ex As Exception
                ' An exception thrown by ProcessarGeracaoVenda after the commit arrives here with
                ' hasTransaction False. The committed contract therefore stays, and the caller
                ' receives ServerError.
                If hasTransaction Then
                    transaction.RollbackTransaction()
                End If
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        ''' <summary>
        ''' Aprova uma negociação de recebíveis.
        ''' </summary>
        ''' <returns>Retorna uma mensagem de sucesso caso a aprovação seja bem sucedida.</returns>
        <HttpPost()>
        <Route("AprovarContrato")>
        <Integracao()>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.OK, "Aprovação de cessão de recebíveis.", GetType(String))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function AprovarContrato(request As PostAprovarContratoRequest) As IHttpActionResult
            If request Is Nothing Then
                Return BadRequest("Request inválido.")
            End If

            ' The permission check sits inside the Try here, so an exception while checking
            ' permissions becomes ServerError rather than escaping.
            Try
                Dim usuarioLog = UCase(AutenticadorHandler.UsuarioAutenticado())
                Dim gerPermissoes = New Comp.GerPermissoes()
                Dim result = gerPermissoes.UsuarioPossuiPermissao(usuarioLog, "VEVENDACARTEIRA", EnumPermissaoUAU.ManutencaoVendaCarteiraAprovar)
                If Not result.TemPermissao Then
                    Return ResponseHandler.NaoAutorizado(result.MensValidacao)
                Else
                    ' A StatusContrato_vc of 1 marks an approved contract in this controller. Any
                    ' other value is treated as still open and can be approved. The change is
                    ' written with Alter, outside any explicit transaction.
                    Using vendaCarteira As New VendaCarteira()
                        vendaCarteira.LoadByPrimaryKey(request.idContrato)
                        If vendaCarteira.RowCount = 0 Then
                            Return BadRequest($"Contrato informado {request.idContrato} não foi encontrado!")
                        ElseIf vendaCarteira.StatusContrato_vc = 1 Then
                            Return BadRequest($"Contrato informado {request.idContrato} já está aprovado!")
                        Else
                            ' GetInfoData copies the loaded row. Only the three approval fields
                            ' are changed before the whole row is written back with Alter.
                            Dim infoVendaCarteira = vendaCarteira.GetInfoData()
                            infoVendaCarteira.UsrAprov_vc = usuarioLog
                            infoVendaCarteira.DataAprov_vc = DateTime.Now
                            infoVendaCarteira.StatusContrato_vc = 1
                            vendaCarteira.Alter(infoVendaCarteira)
                        End If
                    End Using

                    Return Ok("Contrato de cessão de recebíveis aprovado com sucesso.")

                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Gera a venda para o contrato de cessão de recebíveis.
        ''' </summary>
        ''' <returns>Retorna uma mensagem de sucesso caso a geração da venda seja bem sucedida.</returns>
        <HttpPost()>
        <Route("GerarVendaDoContrato")>
        <Integracao()>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.OK, "Geração de venda do contrato de cessão de recebíveis.", GetType(String))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function GerarVendaDoContrato(request As PostGerarVendaDoContratoRequest) As IHttpActionResult
            ' A null request is thrown out of the action instead of being turned into BadRequest,
            ' because this check sits before any Try.
            If (request Is Nothing) Then
                Throw New ArgumentNullException(NameOf(request))
            End If

            Dim usuarioLog = UCase(AutenticadorHandler.UsuarioAutenticado())
            Dim gerPermissoes = New Comp.GerPermissoes()
            ' Only the sale-generation permission is checked here, while InserirContrato also
            ' requires the maintenance and approval keys.
            Dim result = gerPermissoes.UsuarioPossuiPermissao(usuarioLog, "VEVENDACARTEIRA", EnumPermissaoUAU.ManutencaoVendaCarteiraGerarVenda)
            If Not result.TemPermissao Then
                Return ResponseHandler.NaoAutorizado(result.MensValidacao)
            Else
                Try
                    Dim resultadoVenda As New Comp.ResultadoExecucao
                    Using vendaCarteira As New VendaCarteira()
                        vendaCarteira.LoadByPrimaryKey(request.idContrato)
                        If vendaCarteira.RowCount = 0 Then
                            Return BadRequest($"Contrato informado {request.idContrato} não foi encontrado!")
                        ElseIf vendaCarteira.StatusContrato_vc = 0 Then
                            Return BadRequest($"Contrato informado {request.idContrato} não está aprovado!")
                        Else
                            Using vendaCarteiraVenda As New VendaCarteiraVenda()
                                ' Any VendaCarteiraVenda row for this contract id blocks a second
                                ' sale. That row is the one ProcessarGeracaoVenda inserts after a
                                ' successful generation.
                                Dim sql As String = String.Format(" SELECT Empresa_vcv, Obra_vcv, NumVend_vcv FROM VendaCarteiraVenda WHERE Idvc_vcv = {0}", request.idContrato)
                                vendaCarteiraVenda.loadDefaultView(sql.ToString())
                                If vendaCarteiraVenda.RowCount > 0 Then
                                    Return BadRequest($"Contrato informado já possui uma venda gerada - Empresa: {vendaCarteiraVenda.Empresa_vcv}, Obra: {vendaCarteiraVenda.Obra_vcv}, Numero Venda: {vendaCarteiraVenda.NumVend_vcv}!")
                                End If
                            End Using

                            ' The sale is built from the values stored on the contract at insert
                            ' time, not from anything in this request.
                            resultadoVenda = ProcessarGeracaoVenda(request.idContrato, vendaCarteira.Empresa_vc, vendaCarteira.ObraVenda_vc, vendaCarteira.NumMven_vc, vendaCarteira.Produto_vc, vendaCarteira.CompradorCarteira_vc, vendaCarteira.Valor_vc, vendaCarteira.DataVenda_vc)
                        End If
                    End Using

                    ' Unlike InserirContrato, this endpoint maps the sale result to 200 or 400
                    ' using Sucesso.
                    If resultadoVenda.Sucesso = True Then
                        Return Ok(resultadoVenda.Mensagem)
                    Else
                        Return BadRequest(resultadoVenda.Mensagem)
                    End If

                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End If
        End Function

#End Region

#Region "Métodos privados"

        ''' <summary>
        ''' A numeric text is converted directly and its existence is not checked here. Any other
        ''' text is looked up by exact equality on nome_pes, and the code of the repository's
        ''' current row is returned. The function returns 0 when no person matches. For example,
        ''' "15" gives 15, while an unknown name gives 0.
        ''' </summary>
        Private Function ObterIdComprador(comprador As String) As Integer
            Using dbPessoa = New Talledex.UAU.Repositorio.Pessoas()
                If IsNumeric(comprador) Then
                    Return CInt(comprador)
                Else
                    Dim gerPessoas = New Comp.GerPessoas()
                    Dim repPessoas As Repositorio.Pessoas = gerPessoas.ConsultarPessoasPorCondicao($"nome_pes = '{Replace(comprador, "'", "''")}'")
                    If repPessoas.RowCount > 0 Then
                        Return repPessoas.Cod_pes
                    Else
                        Return 0
                    End If
                End If
            End Using
        End Function

        ''' <summary>
        ''' The tuple holds, in order: found, the group's buyer code, the description, and an error
        ''' message. Every failure, including exceptions, comes back as Item1 False with a message,
        ''' so the caller adds it to its list instead of aborting. A null buyer becomes 0 and a null
        ''' description becomes Nothing.
        ''' </summary>
        Private Function ObterGrupoCobranca(idGrupo As Integer) As Tuple(Of Boolean, Integer, String, String)
            Try
                Dim builder As New StringBuilder()

                builder.AppendLine("SELECT TOP 1")
                builder.AppendLine("       Comprador_crgc,")
                builder.AppendLine("       Descricao_crgc")
                builder.AppendLine("  FROM CessaoRecebiveisGrupoCobranca WITH (NOLOCK)")
                ' The NOLOCK hint lets this read proceed without waiting on locks, so it can see
                ' uncommitted rows.
                builder.AppendLine($" WHERE Id_crgc = {idGrupo}")

                ' An Obras repository is used here only as a carrier to run this SQL and read its
                ' DefaultView.
                Using db = New Repositorio.Obras
                    db.loadDefaultView(builder.ToString())

                    If db.RowCount = 0 Then
                        Return Tuple.Create(False, 0, "", $"Grupo de cobrança informado {idGrupo} não foi encontrado!")
                    End If

                    Dim dt As DataSet = Comp.MetodosGerais.RetornaDataSet(db.DefaultView)
                    If dt Is Nothing OrElse dt.Tables.Count = 0 OrElse dt.Tables(0).Rows.Count = 0 Then
                        Return Tuple.Create(False, 0, "", $"Grupo de cobrança informado {idGrupo} não foi encontrado!")
                    End If

                    Dim row As DataRow = dt.Tables(0).Rows(0)

                    Dim compradorGrupo As Integer = If(IsDBNull(row("Comprador_crgc")), 0, CInt(row("Comprador_crgc")))
                    Dim descricaoGrupo As String = If(IsDBNull(row("Descricao_crgc")), Nothing, row("Descricao_crgc").ToString())

                    Return Tuple.Create(True, compradorGrupo, descricaoGrupo, "")

                End Using
            Catch ex As Exception
                Return Tuple.Create(False, 0, "", "Erro ao consultar o grupo de cobrança: " & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' TryGet returns defaultValue when the row or table is missing, the column does not exist,
        ''' or the value is DBNull. Any other value is converted with CType, which throws when the
        ''' types are incompatible. This lets result sets without the grouping columns still map.
        ''' </summary>
        Private Function TryGet(Of T)(row As DataRow, col As String, Optional defaultValue As T = Nothing) As T
            If row Is Nothing OrElse row.Table Is Nothing Then Return defaultValue
            If Not row.Table.Columns.Contains(col) OrElse IsDBNull(row(col)) Then Return defaultValue
            Return CType(row(col), T)
        End Function

        ''' <summary>
        ''' Every check runs independently and adds its own line, so a request with an unknown
        ''' company and an unknown product gets both messages together. The result is the trimmed
        ''' text, which is empty when all checks pass.
        ''' </summary>
        Private Function ValidarParametrosVendaCarteira(request As PostContratoRequest) As String
            If (request Is Nothing) Then
                Throw New ArgumentNullException(NameOf(request))
            End If

            Dim error_msg As New StringBuilder()

            Using vendaCarteiraEmpresa As New Talledex.UAU.Repositorio.Empresas()
                vendaCarteiraEmpresa.LoadByPrimaryKey(request.Empresa)
                If vendaCarteiraEmpresa.RowCount = 0 Then
                    error_msg.AppendLine($"Empresa informada {request.Empresa} não foi encontrada!")
                End If
            End Using

            ' The works row is looked up by the pair of ObraVenda and Empresa. A work that exists
            ' under another company still fails.
            Using vendacarteiraObra As New Repositorio.Obras()
                vendacarteiraObra.LoadByPrimaryKey(request.ObraVenda, request.Empresa)
                If vendacarteiraObra.RowCount = 0 Then
                    error_msg.AppendLine($"Obra informada {request.ObraVenda} não foi encontrada, para a empresa {request.Empresa}!")
                End If
            End Using

            ' pessoaFind ends True when the lookup returned no row, and that True value triggers
            ' the error message below.
            Dim pessoaFind As Boolean = False
            Using vendacarteiraPessoa As New Talledex.UAU.Repositorio.Pessoas()
                ' A numeric buyer is checked by primary key, and any other text by exact name
                ' equality. The same rule is repeated later in ObterIdComprador.
                If IsNumeric(request.Comprador) Then
                    vendacarteiraPessoa.LoadByPrimaryKey(CInt(request.Comprador))
                    pessoaFind = vendacarteiraPessoa.RowCount = 0
                Else
                    Dim gerPessoas = New Comp.GerPessoas()
                    Dim repPessoas As Repositorio.Pessoas = gerPessoas.ConsultarPessoasPorCondicao($"nome_pes = '{Replace(request.Comprador, "'", "''")}'")
                    pessoaFind = repPessoas.RowCount = 0
                End If
            End Using

            If pessoaFind Then
                error_msg.AppendLine($"Comprador informado {request.Comprador} não foi encontrado. Favor informar o código ou a descrição!")
            End If

            Using vendacarteiraModeloVenda As New Talledex.UAU.Repositorio.ModeloVenda()
                vendacarteiraModeloVenda.LoadByPrimaryKey(request.ModeloVendas)
                If vendacarteiraModeloVenda.RowCount = 0 Then
                    error_msg.AppendLine($"Modelo de venda informado {request.ModeloVendas} não foi encontrado!")
                End If
            End Using

            Using vendacarteiraProduto As New PrdSrv()
                vendacarteiraProduto.LoadByPrimaryKey(request.ProdutoVenda)
                If vendacarteiraProduto.RowCount = 0 Then
                    error_msg.AppendLine($"Produto de venda informado {request.ProdutoVenda} não foi encontrado!")
                End If
            End Using

            ' Only a positive group id is validated; 0 or a negative value is treated like no
            ' group. For example, if the group's buyer is 15 and the request's buyer is "20", the
            ' mismatch message is added. A group with a null buyer reads as 0, so it never matches
            ' an existing buyer.
            If request.GrupoCobranca.HasValue Then
                If request.GrupoCobranca.Value > 0 Then
                    Dim resultadoGrupo = ObterGrupoCobranca(request.GrupoCobranca.Value)

                    If Not resultadoGrupo.Item1 Then
                        ' não encontrado → erro
                        error_msg.AppendLine(resultadoGrupo.Item4)
                    Else
                        ' encontrado → Item2 = comprador do grupo, Item3 = descrição
                        Dim compradorId As Integer = ObterIdComprador(request.Comprador)

                        ' An unknown name resolves to 0 and gets this message. An unknown numeric
                        ' code keeps its number, so for that code only the mismatch test below
                        ' applies.
                        If compradorId = 0 Then
                            error_msg.AppendLine("Não foi possível identificar o comprador informado para validar com o grupo de cobrança.")
                        ElseIf resultadoGrupo.Item2 <> compradorId Then
                            error_msg.AppendLine($"O comprador com id: ({compradorId}) do contrato, é diferente do comprador com id: ({resultadoGrupo.Item2}) do grupo de cobrança .")
                        End If

                    End If
                End If
            End If

            ' The pairs are deduplicated before the list text is built. For example, (1,"A"),
            ' (1,"A"), (2,"B") becomes "1|A,2|B" for fn_ListEmpObr. Grouping compares Obra with
            ' case sensitivity, so (1,"a") and (1,"A") both stay in the list.
            If Not (request.Obras Is Nothing) AndAlso request.Obras.Count > 0 Then
                Dim listaObrasEncontradas = request.Obras _
                .GroupBy(Function(d) New With {Key d.Empresa, Key d.Obra}) _
                .Select(Function(g) g.First()) _
                .ToList()

                Dim listaObraRequest = String.Join(",", listaObrasEncontradas.Select(Function(x) $"{x.Empresa}|{x.Obra}"))

                Dim listObraFind As List(Of ObrasInfo)
                Using vendacarteiraObraFind As New Repositorio.Obras()
                    Dim sql As String = $"SELECT Empresa_obr, cod_obr, EmpObr.Empresa, EmpObr.obra 
                        FROM Obras
                        INNER JOIN fn_ListEmpObr('{Replace(listaObraRequest, "'", "''")}',',') AS EmpObr
                        ON EmpObr.Empresa = Empresa_obr AND EmpObr.obra = cod_obr"

                    vendacarteiraObraFind.loadDefaultView(sql)
                    listObraFind = vendacarteiraObraFind.ToList(Of ObrasInfo)()
                End Using

                ' Missing pairs are computed against the full request list, so a repeated missing
                ' pair is reported once for each repetition. The work code is compared ignoring
                ' case.
                Dim objetosNaoEncontrados = request.Obras.Where(
                    Function(retorno) Not listObraFind.Any(Function(a) a.Empresa_obr = retorno.Empresa AndAlso a.Cod_obr.Equals(retorno.Obra, StringComparison.OrdinalIgnoreCase))
                    ).ToList()

                If objetosNaoEncontrados.Any() Then
                    Dim msgResults = objetosNaoEncontrados.Select(Function(p) $"Empresa: {p.Empresa}, Obra: {p.Obra}")
                    error_msg.AppendLine($"Lista de empresas e obras que não foram encontradas.{vbNewLine}{vbNewLine}{String.Join(Environment.NewLine, msgResults)}")
                End If

            End If

            ' Trim removes the final line break that AppendLine leaves, so a request without
            ' errors returns an empty string.
            Return error_msg.ToString.Trim()

        End Function

        ''' <summary>
        ''' A requested installment counts as found only when all six keys match a returned row.
        ''' Obra and Tipo are compared ignoring case, and the other keys by equality. For example, a
        ''' request with NumGer 3 where the row has 2 is reported as missing.
        ''' </summary>
        Private Function ValidarParcelasInformadas(listaRequest As List(Of Models.CessaoRecebiveis.Parcelas), listParcFind As List(Of ContasReceberInfo)) As String
            Dim error_msg As New StringBuilder()

            Dim objetosNaoEncontrados = listaRequest.Where(
                    Function(retorno) Not listParcFind.Any(Function(a) a.Empresa_prc = retorno.Empresa AndAlso a.Obra_Prc.Equals(retorno.Obra, StringComparison.OrdinalIgnoreCase) _
                        AndAlso a.NumVend_prc = retorno.Venda AndAlso a.NumParc_Prc = retorno.Num AndAlso a.NumParcGer_Prc = retorno.NumGer AndAlso a.Tipo_Prc.Equals(retorno.Tipo, StringComparison.OrdinalIgnoreCase))
                    ).ToList()

            ' Each missing installment produces one line with its six keys, in the order of the
            ' request.
            If objetosNaoEncontrados.Any() Then
                Dim msgResults = objetosNaoEncontrados.Select(Function(p) $"Emp: {p.Empresa}, Obra: {p.Obra}, Venda: {p.Venda}, NumParc: {p.Num}, NumGer: {p.NumGer}, Tipo: {p.Tipo}")
                error_msg.AppendLine($"Lista de eparcelas que não foram encontradas.{vbNewLine}{vbNewLine}{String.Join(Environment.NewLine, msgResults)}")
            End If

            Return error_msg.ToString.Trim()
        End Function

        ''' <summary>
        ''' This uses the same deduplicate, join and compare-by-pair steps as the works check in
        ''' ValidarParametrosVendaCarteira. Here the join runs against ObrUsr rows for this user, so
        ''' the result lists the pairs the user has no access to.
        ''' </summary>
        Private Function ValidarUsuarioPermissaoObras(ByVal listaRequest As List(Of Models.CessaoRecebiveis.Obras), ByVal usuarioLog As String) As String
            Dim erro_msg As New StringBuilder()

            Dim listaObrasEncontradas = listaRequest _
            .GroupBy(Function(d) New With {Key d.Empresa, Key d.Obra}) _
            .Select(Function(g) g.First()) _
            .ToList()

            Dim listaObraRequest = String.Join(",", listaObrasEncontradas.Select(Function(x) $"{x.Empresa}|{x.Obra}"))
            Dim listObraFind As List(Of ObrasInfo)

            Using vendacarteiraObraFind As New Repositorio.Obras()
                ' The columns are aliased to Empresa_obr and cod_obr so that ToList(Of ObrasInfo)
                ' fills the same properties that the comparison below reads.
                Dim sql As String = $"SELECT ObrUsr.Emp_uo AS Empresa_obr, ObrUsr.Obr_uo  AS cod_obr
                            FROM ObrUsr
                            INNER JOIN fn_ListEmpObr('{Replace(listaObraRequest, "'", "''")}',',') AS EmpObr
                                ON EmpObr.Empresa = ObrUsr.Emp_uo AND EmpObr.obra = ObrUsr.Obr_uo
                            WHERE ObrUsr.Usr_uo = '{Replace(usuarioLog, "'", "''")}'"

                vendacarteiraObraFind.loadDefaultView(sql)
                listObraFind = vendacarteiraObraFind.ToList(Of ObrasInfo)()
            End Using

            Dim objetosNaoEncontrados = listaRequest.Where(
                    Function(retorno) Not listObraFind.Any(Function(a) a.Empresa_obr = retorno.Empresa AndAlso a.Cod_obr.Equals(retorno.Obra, StringComparison.OrdinalIgnoreCase))
                    ).ToList()

            If objetosNaoEncontrados.Any() Then
                Dim msgResults = objetosNaoEncontrados.Select(Function(p) $"Empresa: {p.Empresa}, Obra: {p.Obra}")
                erro_msg.AppendLine($"Lista de empresas e obras que o usuário autenticado não possui permissão de acesso.{vbNewLine}{vbNewLine}{String.Join(Environment.NewLine, msgResults)}")
            End If

            Return erro_msg.ToString.Trim()
        End Function

        ''' <summary>
        ''' The three flags on the Info object are always False. The buyer is resolved again through
        ''' ObterIdComprador, so an unknown name is stored as 0.
        ''' </summary>
        Private Function PreencherInfoVendaCarteira(request As PostContratoRequest, gerarVendaAutomatica As Boolean) As VendaCarteiraInfo
            Dim usuarioLog = UCase(AutenticadorHandler.UsuarioAutenticado())
            Dim date_now As DateTime = DateTime.Now

            Dim infoVendaCarteira As New VendaCarteiraInfo() With {
                .NumeroContrato_vc = request.Contrato,
                .Descricao_vc = request.Descricao,
                .Empresa_vc = request.Empresa,
                .DataContrato_vc = request.DataContrato,
                .CompradorCarteira_vc = ObterIdComprador(request.Comprador),
                .DtInicioVencimento_vc = request.PeriodoParcelas.Inicio,
                .DtFinalVencimento_vc = request.PeriodoParcelas.Fim,
                .ObraVenda_vc = request.ObraVenda,
                .DataVenda_vc = request.DataVenda,
                .NumMven_vc = request.ModeloVendas,
                .Produto_vc = request.ProdutoVenda,
                .Valor_vc = request.ValorTotalVenda,
                .RiscoContrato_vc = request.RiscoContrato,
                .PermitirReneg_vc = request.PermitirRenegociacao,
                .UsrCad_vc = usuarioLog,
                .DataCad_vc = date_now,
                .SomarDespesaVenda_vc = False,
                .ConsiderarReceitaFinanceira_vc = False,
                .GerarVendaAntecipacao_vc = False
            }

            ' A null, zero or negative group leaves IdCrgc_vc at its default value.
            If request.GrupoCobranca.HasValue Then
                If request.GrupoCobranca.Value > 0 Then
                    infoVendaCarteira.IdCrgc_vc = request.GrupoCobranca.Value
                End If
            End If

            ' When the sale is generated along with the contract, the contract is created already
            ' approved. This is the status GerarVendaDoContrato and the sale path require. The
            ' shared date_now makes the registration and approval times identical.
            If gerarVendaAutomatica Then
                infoVendaCarteira.UsrAprov_vc = usuarioLog
                infoVendaCarteira.DataAprov_vc = date_now
                infoVendaCarteira.StatusContrato_vc = 1
            End If

            Return infoVendaCarteira
        End Function

        ''' <summary>
        ''' One row is produced for each calculated installment, and every row shares the same user
        ''' and timestamp. Because the query runs through AsParallel without AsOrdered, the order of
        ''' the list is not guaranteed to follow the input.
        ''' </summary>
        Private Function PreencherReceberRecebida(listaCalculada As List(Of clsParcelaCalculada), Id_vc As Integer, dataVendaContabil As Date) As List(Of VendaCarteiraReceberRecebidaInfo)
            Dim usuarioCad = UCase(AutenticadorHandler.UsuarioAutenticado())
            Dim dataCad = DateTime.Now

            ' CShort throws an OverflowException for a company code above 32767. DataContabil_vcr
            ' receives the request's DataVenda and not the moment of the insert.
            Dim ListReceberRecebida As List(Of VendaCarteiraReceberRecebidaInfo) = (From parc In listaCalculada.AsParallel
                                                                                    Select New VendaCarteiraReceberRecebidaInfo() _
                                            With {
                                                .Idvc_vcr = Id_vc,
                                                .Empresa_vcr = CShort(parc.lngEmpresa),
                                                .Obra_vcr = parc.strObra,
                                                .NumVend_vcr = parc.lngNumVenda,
                                                .Tipo_vcr = parc.strTipo,
                                                .NumParc_vcr = parc.lngNumParcela,
                                                .NumParcGer_vcr = parc.lngNumParcelaGeral,
                                                .DataContabil_vcr = dataVendaContabil,
                                                .Cap_vcr = parc.Cap_prc,
                                                .PadraoCobrancaOriginal_vcr = parc.NumPcb_prc.Value,
                                                .Valor_vcr = parc.dblValorParcela,
                                                .ValorPrincipalPrice_vcr = parc.dblValPrincParcela,
                                                .CapJuros_vcr = parc.CapJuros_Prc,
                                                .VlJurosParc_vcr = parc.dblValJurosParcela,
                                                .ValorJurosPrice_vcr = parc.dblValJurosAtrResiduo,
                                                .VlJurosParcEmb_vcr = parc.dblValJuroAtraso,
                                                .CapCorrecao_vcr = parc.CapCorrecao_Prc,
                                                .VlCorrecao_vcr = parc.dblValCorrecao,
                                                .VlCorrecaoEmb_vcr = parc.dblValCorrecaoEmb,
                                                .CapMulta_vcr = parc.CapMulta_Prc,
                                                .VlMulta_vcr = parc.dblValMulta,
                                                .CapJurosAtr_vcr = parc.CapJurosAtr_Prc,
                                                .VlJuros_vcr = parc.dblValJurosReal,
                                                .CapCorrecaoAtr_vcr = parc.CapCorrecaoAtr_Prc,
                                                .VlCorrecaoAtr_vcr = parc.dblValCorrecaoAtr,
                                                .CapDescontoAntec_vcr = parc.CapDescontoAntec_Prc,
                                                .VlrDescAdiant_vcr = parc.dblValDescAdiantamento,
                                                .CapTaxaBol_vcr = parc.CapTaxaBol_prc,
                                                .VlTaxaBol_vcr = parc.dblValTaxaBoleto,
                                                .CapDescontoCusta_vcr = parc.CapDescontoCusta_prc,
                                                .ValDescontoCusta_vcr = parc.dblValDescontoCusta,
                                                .ValDescontoImposto_vcr = parc.dblValDescImposto,
                                                .CapRepasse_vcr = parc.CapRepasse_Prc,
                                                .CapAcrescimo_vcr = parc.CapAcrescimo_Prc,
                                                .CapDesconto_vcr = parc.CapDesconto_Prc,
                                                .CapDescontoCondicional_vcr = parc.CapDescontoCondicional_prc,
                                                .Data_vcr = parc.Data_prc,
                                                .UsrCad_vcr = usuarioCad,
                                                .DataCad_vcr = dataCad
                                            }).ToList()

            Return ListReceberRecebida
        End Function

        ''' <summary>
        ''' One row is produced for each distinct company and work pair among the calculated
        ''' installments. For example, installments in (1,"A"), (1,"A") and (2,"B") give two rows.
        ''' </summary>
        Private Function PreencherObras(listaCalculada As List(Of clsParcelaCalculada), Id_vc As Integer) As List(Of VendaCarteiraObraInfo)
            Dim usuarioCad = UCase(AutenticadorHandler.UsuarioAutenticado())
            Dim dataCad = DateTime.Now

            Dim listObra As List(Of VendaCarteiraObraInfo) = listaCalculada _
                    .GroupBy(Function(p) New With {Key .Empresa = p.lngEmpresa, Key .Obra = p.strObra}) _
                            .Select(Function(g) New VendaCarteiraObraInfo With {
                                              .Idvc_vco = Id_vc,
                                              .Empresa_vco = CShort(g.Key.Empresa),
                                              .Obra_vco = g.Key.Obra,
                                              .UsrCad_vco = usuarioCad,
                                              .DataCad_vco = dataCad
                                          }).ToList()

            Return listObra
        End Function

        ''' <summary>
        ''' This builds the same kind of works row from the request when no installments were
        ''' calculated. Duplicate pairs collapse, with Obra compared case-sensitively.
        ''' </summary>
        Private Function PreencherObrasRequest(listRequest As List(Of Models.CessaoRecebiveis.Obras), Id_vc As Integer) As List(Of VendaCarteiraObraInfo)
            Dim usuarioCad = UCase(AutenticadorHandler.UsuarioAutenticado())
            Dim dataCad = DateTime.Now

            Dim listObra As List(Of VendaCarteiraObraInfo) = listRequest _
                    .GroupBy(Function(p) New With {Key p.Empresa, Key p.Obra}) _
                            .Select(Function(g) New VendaCarteiraObraInfo With {
                                              .Idvc_vco = Id_vc,
                                              .Empresa_vco = g.Key.Empresa,
                                              .Obra_vco = g.Key.Obra,
                                              .UsrCad_vco = usuarioCad,
                                              .DataCad_vco = dataCad
                                          }).ToList()

            Return listObra
        End Function

        ''' <summary>
        ''' One row is produced for each distinct installment type, compared case-sensitively. For
        ''' example, types "PR", "PR" and "SI" give two rows, both carrying the contract id.
        ''' </summary>
        Private Function PreencherParcelas(listaCalculada As List(Of clsParcelaCalculada), Id_vc As Integer) As List(Of VendaCarteiraParcelaInfo)
            Dim usuarioCad = UCase(AutenticadorHandler.UsuarioAutenticado())
            Dim dataCad = DateTime.Now

            Dim listParcela As List(Of VendaCarteiraParcelaInfo) = listaCalculada.
                            Select(Function(p) p.strTipo).Distinct.Select(Function(tp) New VendaCarteiraParcelaInfo With {
                                                        .Idvc_vcp = Id_vc,
                                                        .Parcela_vcp = tp,
                                                        .UsrCad_vcp = usuarioCad,
                                                        .DataCad_vcp = dataCad
                                                    }).ToList()
            Return listParcela
        End Function

        ''' <summary>
        ''' The result starts as failed. Three preconditions each return early with a message: the
        ''' company has someone responsible for signing, the sale's work exists, and that work has a
        ''' positive collection standard. Only then is the sale generated and linked. The Catch only
        ''' rethrows, so exceptions reach the caller's handler.
        ''' </summary>
        Private Function ProcessarGeracaoVenda(Id_vc As Integer, empresa As Integer, obraVenda As String, modeloVenda As Integer, produtoVenda As Integer, comprador As Integer, totalVenda As Double, dataVenda As Date) As Comp.ResultadoExecucao
            Try
                Dim gerEmp = New Comp.GerEmpresas
                Dim infoVendaCarteiraVenda As New VendaCarteiraVendaInfo()
                Dim res = New Comp.ResultadoExecucao

                res.Sucesso = False

                Dim respEmpresa = gerEmp.ConsultarResponsaveisPorAssinarPelaEmpresa(empresa)

                If respEmpresa.RowCount = 0 Then
                    res.AddMensagem($"A venda não foi gerada, pois é necessário que a empresa do contrato ({empresa}), possua um responsável pela assinatura." & vbNewLine & "Vá em: Menu Geral -> Empresa -> Cadastro -> Configurações Gerais -> Responsável.")
                    Return res
                End If

                Dim gerObra = New Comp.GerObras
                Dim respObra = gerObra.ConsultarObraChave(empresa, obraVenda)

                If respObra.RowCount = 0 Then
                    res.AddMensagem("A venda não foi gerada, pois a obra informada para a geração da venda, não foi encontrada." & vbNewLine & $"Empresa: {empresa} Obra: {obraVenda}")
                    Return res
                End If

                ' Zero and negative values both collapse to 0 and are rejected. For example, a
                ' stored value of -1 fails with the same message as a missing one.
                Dim padraoCobranca = If(respObra.NumPcbObra_obr > 0, respObra.NumPcbObra_obr, 0)
                If padraoCobranca = 0 Then
                    res.AddMensagem("A venda não foi gerada, pois a obra informada para a venda do contrato, não possui padrão de cobrança definido no cadastro!" & vbNewLine & "Vá em: Módulo Obras -> Cadastro de Obras -> Bancário -> Cobrança -> Padrão de cobrança de parcelas da obra." & vbNewLine & $"Empresa: {respObra.Empresa_obr} Obra: {respObra.Cod_obr}")
                    Return res
                End If

                Dim gerVendCar = New Vendas.GerVendaCarteira
                Using venCart As New VendaCarteiraVenda
                ' The collection standard read from the work is passed on to
                ' GerarVendaPorModeloVenda together with the contract's buyer and total.
                Dim resultadoVenda = gerVendCar.GerarVendaPorModeloVenda(empresa, obraVenda, modeloVenda, dataVenda, comprador, totalVenda, produtoVenda, padraoCobranca)

                If resultadoVenda.Sucesso() Then
                    ' On success, the message carries the new sale number as text, for example
                    ' "1234" becomes 1234. A message that is not numeric throws here, and the
                    ' error propagates.
                    Dim numVenda As Integer = CInt(resultadoVenda.Mensagem.ToString)

                    infoVendaCarteiraVenda.Empresa_vcv = empresa
                    infoVendaCarteiraVenda.Obra_vcv = obraVenda
                    infoVendaCarteiraVenda.Idvc_vcv = Id_vc
                    infoVendaCarteiraVenda.NumVend_vcv = numVenda
                    ' This linking row is what GerarVendaDoContrato looks for to refuse a second
                    ' sale for the same contract.
                    venCart.Insert(infoVendaCarteiraVenda)
                    res.Sucesso = True
                    res.AddMensagem($"Venda de número {numVenda} do contrato de cessão de recebíveis, gerada com sucesso.")
                Else
                    res.AddMensagem("Ocorreu um erro ao gerar a venda: " & vbNewLine & resultadoVenda.Mensagem.ToString)
                End If
                End Using

                Return res
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' A null DataSet, a DataSet without tables or one with no rows gives an empty list, so the
        ''' query endpoint returns [] instead of an error.
        ''' </summary>
        Private Function PreencherCessaoRecebiveis(vendaCarteira As System.Data.DataSet) As List(Of GetContratoModel)
            Dim getContratoList As New List(Of GetContratoModel)()

            If vendaCarteira Is Nothing _
               OrElse vendaCarteira.Tables.Count = 0 _
               OrElse vendaCarteira.Tables(0).Rows.Count = 0 Then
                Return getContratoList
            End If

            For Each row As DataRow In vendaCarteira.Tables(0).Rows
                ' The required columns are read by name and converted through their text. A
                ' missing column throws, and a DBNull value becomes "", which CInt, CDbl and CDate
                ' reject. CDate also parses the text with the current culture.
                Dim contrato As New GetContratoModel() With {
                    .IdContrato = CInt(row("Identificador").ToString),
                    .tipoRegistro = CInt(row("tipoRegistro").ToString),
                    .empresaContrato = CInt(row("empresaContrato").ToString),
                    .contrato = row("contrato").ToString,
                    .descricaoContrato = row("descricaoContrato").ToString,
                    .valorContrato = CDbl(row("valorContrato").ToString),
                    .valorPrincipalContrato = CDbl(row("valorPrincipalContrato").ToString),
                    .dataContrato = CDate(row("dataContrato").ToString),
                    .dataCadastroContrato = CDate(row("dataCadastroContrato").ToString),
                    .usuarioCadastroContrato = row("usuarioCadastroContrato").ToString,
                    .descricaoEmpresaContrato = row("descricaoEmpresaContrato").ToString
                }

                ' DBNull turns into an empty string through ToString, so a contract that is not
                ' yet approved keeps the default values for both approval fields.
                If Not String.IsNullOrEmpty(row("dataAprovacaoContrato").ToString()) Then
                    contrato.dataAprovacaoContrato = CType(row("dataAprovacaoContrato"), DateTime)
                End If

                If Not String.IsNullOrEmpty(row("usuarioAprovacaoContrato").ToString()) Then
                    contrato.usuarioAprovacaoContrato = row("usuarioAprovacaoContrato").ToString
                End If

                Dim gcId As Integer = 0
                Dim gcDesc As String = Nothing

                ' IdGrupoCobranca is preferred, with IdCrgc_vc as a fallback. For example, 0 or a
                ' missing first column with 7 in the second gives 7. The description is attached
                ' only when the resulting id is positive.
                gcId = TryGet(Of Integer)(row, "IdGrupoCobranca", 0)

                If gcId = 0 Then
                    gcId = TryGet(Of Integer)(row, "IdCrgc_vc", 0)
                End If

                gcDesc = TryGet(Of String)(row, "DescricaoGrupoCobranca")

                If gcId > 0 Then
                    contrato.IdGrupoCobranca = gcId
                    contrato.DescricaoGrupoCobranca = gcDesc
                End If

                getContratoList.Add(contrato)
            Next

            Return getContratoList
        End Function

        ''' <summary>
        ''' The list must not be empty, because an empty list would leave the VALUES clause without
        ''' rows. InserirContrato only calls this when Parcelas has items. The dates are converted
        ''' with CDate, so invalid text throws. The function always returns a list, which is empty
        ''' when nothing matched.
        ''' </summary>
        Private Function ConsultarParcelasInformadas(listaParc As List(Of Models.CessaoRecebiveis.Parcelas), dataIni As String, dataFim As String, usuarioLog As String) As List(Of ContasReceberInfo)
            Try
                Dim error_msg As New Comp.ResultadoExecucao
                Dim sqlBuilder As New StringBuilder()
                Dim dbParcela = New ContasReceber()

                Dim rlist As New List(Of ContasReceberInfo)()

                sqlBuilder.AppendLine("SELECT p.* FROM ContasReceber p INNER JOIN (VALUES")

                ' Each requested installment becomes one row in the VALUES list, with a comma
                ' after every row except the last. Venda is quoted as text like Obra and Tipo.
                For i As Integer = 0 To listaParc.Count - 1
                    Dim p As Models.CessaoRecebiveis.Parcelas = listaParc(i)
                    sqlBuilder.AppendFormat("({0}, '{1}', '{2}', {3}, {4}, '{5}')", p.Empresa, Replace(p.Obra, "'", "''"), Replace(p.Venda, "'", "''"), p.Num, p.NumGer, Replace(p.Tipo, "'", "''"))
                    If i < listaParc.Count - 1 Then
                        sqlBuilder.AppendLine(",")
                    End If
                Next

                sqlBuilder.AppendLine(") AS temp(empresa, obra, venda, numeroParcela, numeroGeralParcela, tipo) ")
                ' The inner join on ObrUsr keeps only works the user can access. The IS NULL tests
                ' drop installments already linked to another contract or placed in
                ' securitization. BETWEEN makes both period dates inclusive.
                sqlBuilder.AppendLine($"ON p.Empresa_prc = temp.empresa AND p.Obra_Prc = temp.obra AND p.NumVend_prc = temp.venda 
			                            AND p.NumParc_Prc = temp.numeroParcela AND p.NumParcGer_Prc = temp.numeroGeralParcela AND p.Tipo_Prc = temp.tipo
                                INNER JOIN ObrUsr 
	                                ON ObrUsr.Emp_uo = p.Empresa_prc
	                                AND ObrUsr.Obr_uo = p.Obra_Prc
	                                AND ObrUsr.Usr_uo = '{Replace(usuarioLog, "'", "''")}'
	                            LEFT JOIN VendaCarteiraReceberRecebida 
                                    ON  VendaCarteiraReceberRecebida.Empresa_vcr    = p.Empresa_prc 
                                    AND VendaCarteiraReceberRecebida.Obra_vcr       = p.Obra_Prc 
                                    AND VendaCarteiraReceberRecebida.NumVend_vcr    = p.NumVend_prc 
                                    AND VendaCarteiraReceberRecebida.NumParc_vcr    = p.NumParc_Prc 
                                    AND VendaCarteiraReceberRecebida.NumParcGer_vcr = p.NumParcGer_Prc 
                                    AND VendaCarteiraReceberRecebida.Tipo_vcr       = p.Tipo_Prc 
                                LEFT JOIN SecuritizacaoParcelaVenda 
                                    ON  SecuritizacaoParcelaVenda.Empresa_parven    = p.Empresa_prc 
                                    AND SecuritizacaoParcelaVenda.Obra_parven       = p.Obra_prc 
                                    AND SecuritizacaoParcelaVenda.NumVend_parven    = p.NumVend_prc 
                                    AND SecuritizacaoParcelaVenda.NumParc_parven    = p.NumParc_prc 
                                    AND SecuritizacaoParcelaVenda.NumParcGer_parven = p.NumParcGer_prc 
                                    AND SecuritizacaoParcelaVenda.TipoParc_parven   = p.Tipo_prc 
                                LEFT JOIN VendaCarteiraParcelaFiltro 
                                    ON  VendaCarteiraParcelaFiltro.CodEmp_vcpf     = p.Empresa_prc 
                                    AND VendaCarteiraParcelaFiltro.CodObra_vcpf    = p.Obra_Prc 
                                    AND VendaCarteiraParcelaFiltro.NumVen_vcpf     = p.NumVend_prc 
                                    AND VendaCarteiraParcelaFiltro.NumParc_vcpf    = p.NumParc_Prc 
                                    AND VendaCarteiraParcelaFiltro.NumParcGer_vcpf = p.NumParcGer_Prc 
                                    AND VendaCarteiraParcelaFiltro.TipoParc_vcpf   = p.Tipo_Prc 
                                WHERE  VendaCarteiraReceberRecebida.Idvc_vcr IS NULL
                                    AND p.DataPror_Prc BETWEEN {Comp.MetodosGerais.FormatarDataBD(CDate(dataIni), False)} AND {Comp.MetodosGerais.FormatarDataBD(CDate(dataFim), False)} 
                                    AND SecuritizacaoParcelaVenda.Empresa_parven IS NULL")

                ' ToList is called only when rows came back, so with no match the empty list
                ' created above is returned.
                dbParcela.loadDefaultView(sqlBuilder.ToString)
                If (dbParcela.RowCount > 0) Then
                    rlist = dbParcela.ToList(Of ContasReceberInfo)()
                End If

                Return rlist
            Catch ex As Exception
                ' The rethrow reaches the Catch in InserirContrato before any transaction has
                ' begun, so no rollback is attempted.
                Throw
            End Try
        End Function

#End Region

    End Class
End Namespace
