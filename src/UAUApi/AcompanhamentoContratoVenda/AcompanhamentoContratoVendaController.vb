' Exposes a Web API endpoint that records a tracking entry, with its product quantities, against
' an approved sales contract. It can either create a new entry or update an existing one.
' GravarAcompanhamento first checks the caller's permissions and runs ValidarGravarAcompanhamento,
' which returns the first validation message or an empty string. It then opens the thread's
' transaction and builds and executes SQL through the GerAcompContratoVenda helper and the Vendas
' repository. It commits only if at least one entry row was written and rolls back on any other
' outcome. ObterAcompanhamentoResponse echoes the record's keys back to the caller.
Imports System.Web.Http
Imports System.Net
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models.AcompanhamentoContratoVenda
Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Namespace AcompanhamentoContratoVenda
    ''' <summary>
    ''' The version segment is filled from the request URL, so every action below is reached under
    ''' api/v{n}/AcompanhamentoContratoVenda.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/AcompanhamentoContratoVenda")>
    Public Class AcompanhamentoContratoVendaController
        Inherits ApiController
        ''' <summary>
        ''' Runs lookups in a fixed order and returns the first failure message as soon as it is
        ''' found, or an empty string when everything passes. The quantity check at the end does not
        ''' return early. The caller treats any non-empty string as a bad request, and exceptions
        ''' are rethrown to the caller's Catch, which rolls back and returns the message.
        ''' </summary>
        Private Function ValidarGravarAcompanhamento(request As AcompanhamentoContratoVendaRequest) As String
            Dim objGerAcompContratoVenda As New Comp.GerAcompContratoVenda
            Dim vOperacoesVendas As New Repositorio.Vendas
            Dim rsNota As UAUADODB.Recordset
            Dim vOperacoesPessoas As New Repositorio.Pessoas
            Dim objOperacoesEmpresa As New Repositorio.Empresas
            Dim objOperacoesObras As New Repositorio.Obras
            Try
                Dim err As String = ""
                ' A company code of 0 skips the existence check entirely; the same pattern applies
                ' to an empty Obra and to a missing Responsavel or Motorista below.
                If request.Empresa <> 0 Then
                    CType(objOperacoesEmpresa.Where, Repositorio._Empresas.WhereClause).Codigo_emp.Value = request.Empresa
                    ' Load fills the repository from the Where clause set on the line above, and
                    ' RowCount then reflects how many rows matched that code.
                    objOperacoesEmpresa.Query.Load("AND")

                    If objOperacoesEmpresa.RowCount = 0 Then
                        err = "A empresa não foi encontrada."
                        Return err
                    End If
                End If

                If request.Obra <> "" Then
                    CType(objOperacoesObras.Where, Repositorio._Obras.WhereClause).Cod_obr.Value = request.Obra
                    objOperacoesObras.Query.Load("AND")

                    If objOperacoesObras.RowCount = 0 Then
                        err = "O código da obra não foi encontrada."
                        Return err
                    End If
                End If

                If request.Responsavel IsNot Nothing Then
                    ' The same Pessoas repository instance is reused for the driver check further
                    ' down, which resets Cod_pes before loading again.
                    CType(vOperacoesPessoas.Where, Repositorio._Pessoas.WhereClause).Cod_pes.Value = request.Responsavel
                    vOperacoesPessoas.Query.Load("AND")

                    If vOperacoesPessoas.RowCount = 0 Then
                        err = "O código do responsável não foi encontrado."
                        Return err
                    End If
                End If

                ' The service location is required only when the helper reports it as mandatory
                ' for this company, obra and contract.
                If objGerAcompContratoVenda.MunicipioAcompanhamentoEhObrigatorio(request.Empresa, request.Obra, request.NumContrato) Then
                    If request.LocalPrestacaoServico Is Nothing Or Not request.LocalPrestacaoServico.HasValue Then
                        err = "O Local da prestação de serviço deve ser informado!"
                        Return err
                    End If
                End If

                If request.Motorista IsNot Nothing Then
                    CType(vOperacoesPessoas.Where, Repositorio._Pessoas.WhereClause).Cod_pes.Value = request.Motorista
                    vOperacoesPessoas.Query.Load("AND")

                    If vOperacoesPessoas.RowCount = 0 Then
                        err = "O código do motorista não foi encontrado."
                        Return err
                    End If
                End If

                ' NumAcompanhamento is nullable, so a missing value makes the comparison yield
                ' Nothing, which If treats as False and skips this check; only a supplied,
                ' non-zero number must already exist.
                If request.NumAcompanhamento <> 0 Then
                    If Not objGerAcompContratoVenda.ExisteAcompanhamentoContratoVenda(request.Empresa, request.Obra, request.NumContrato, request.NumAcompanhamento) Then
                        err = "O código do acompanhamento não foi encontrado: " & request.NumAcompanhamento
                        Return err
                    End If
                End If

                ' ConsultaContratosAprovados is called with an empty third argument and only
                ' company and obra. An empty recordset here stops validation before any product is
                ' checked.
                rsNota = vOperacoesVendas.LoadSqlRecordset(objGerAcompContratoVenda.ConsultaContratosAprovados(request.Empresa, request.Obra, ""))
                If rsNota.EOF Then
                    err = "O código do contrato não existe ou não está aprovado."
                    Return err
                Else
                    'verificar se o código do produto existe para o contrato
                    For Each prod In request.ListaDeProdutos
                        ' Each product in the request must belong to the contract; the first
                        ' unknown product number is reported in the message.
                        If Not objGerAcompContratoVenda.ExisteProdutoContrato(prod.NumeroProduto, request.Empresa, request.Obra, request.NumContrato) Then
                            err = "O código do produto não existe para este contrato. Produto: " & prod.NumeroProduto
                            Return err
                        End If
                    Next
                End If

                ' The contract's start and end dates bound the tracking start date inclusively.
                ' For example, with a contract running from day 1 to day 31 of a month, a start on
                ' day 31 passes and a start on the next day is rejected.
                rsNota = vOperacoesVendas.LoadSqlRecordset(objGerAcompContratoVenda.RetornaDataIniFimContrato(request.Empresa, request.Obra, request.NumContrato))
                If Not rsNota.EOF Then
                    If request.PeriodoInicio < rsNota("DataInicio_conv").Value Then
                        err = "A data inicial do acompanhamento não pode ser menor que a data inicial do contrato de venda." & vbCrLf &
                    "Período do contrato: " & rsNota("DataInicio_conv").Value & " até " & rsNota("DataFim_conv").Value & "."
                        Return err
                    End If
                    If request.PeriodoInicio > rsNota("DataFim_conv").Value Then
                        err = "A data inicial do acompanhamento não pode ser maior que a data final do contrato de venda." & vbCrLf &
                    "Período do contrato: " & rsNota("DataInicio_conv").Value & " até " & rsNota("DataFim_conv").Value & "."
                        Return err
                    End If
                End If

                'quantidade a medir não pode ser maior que a quantidade do produto:
                For Each produtoacomp In request.ListaDeProdutos
                    ' For each product, the remaining quantity is read from the QtdeAMedir column.
                    ' If no row comes back, that product passes unchecked.
                    rsNota = vOperacoesVendas.LoadSqlRecordset(objGerAcompContratoVenda.RetornaQtdesProdutoSemRateio(request.Empresa, request.Obra, request.Obra, request.NumContrato, produtoacomp.NumeroProduto))
                    If Not rsNota.EOF Then
                        ' With 8 units left and 10 requested, err is set, but the loop continues.
                        ' The message is returned only after all products are examined.
                        If produtoacomp.QtdAMedir > rsNota("QtdeAMedir").Value Then
                            err = "A quantidade esperada é insuficiente para a quantidade que está sendo medida."
                        End If
                    End If
                Next

                Return err
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        <Route("GravarAcompanhamento")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(AcompanhamentoContratoVendaResponse))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GravarAcompanhamento(request As AcompanhamentoContratoVendaRequest) As IHttpActionResult
            ' The authenticated user name is upper-cased before being used for permission checks
            ' and stored as the recording user.
            Dim usuarioAutenticado As String = UCase(AutenticadorHandler.UsuarioAutenticado)
            'não usar o repositório neste caso pois a tabela chave possui mais de um campo
            Dim objGerPermissoes As New Talledex.UAU.Comp.GerPermissoes
            Dim objGerAcompContratoVenda As New Talledex.UAU.Comp.GerAcompContratoVenda
            Dim vOperacoesVendas As New Repositorio.Vendas
            Dim rsNota As UAUADODB.Recordset
            ' The transaction manager is bound to the current thread. Validation and the contract
            ' lookup run before BeginTransaction, so only the writes below are inside the
            ' transaction.
            Dim tmgr As Talledex.UAU.DAL.TransactionMgr = Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgr()

            Try
                'carregar permissões 
                Dim ValPermissao As Talledex.UAU.Comp.Seguranca.ValidadePermissao = objGerPermissoes.UsuarioPossuiPermissao(usuarioAutenticado, "OBMEDICAOVENDA", Talledex.UAU.Comp.EnumPermissaoUAU.Consulta)
                If Not ValPermissao.TemPermissao Then
                    Return ResponseHandler.NaoAutorizado(ValPermissao.MensValidacao, "")
                End If

                ' Any non-empty validation message ends the request as a 400 before the
                ' transaction starts.
                Dim Mensagem As String = Me.ValidarGravarAcompanhamento(request)
                If Mensagem <> "" Then
                    Return BadRequest(Mensagem)
                End If

                ' The free-text fields are passed through ValidaDescricao and written back into
                ' the request, because they are later concatenated into the SQL strings.
                request.CaminhaoPlaca = Talledex.UAU.Comp.MetodosGerais.ValidaDescricao(request.CaminhaoPlaca)
                request.UFPlaca = Talledex.UAU.Comp.MetodosGerais.ValidaDescricao(request.UFPlaca)
                request.ObservacaoParaEntrega = Talledex.UAU.Comp.MetodosGerais.ValidaDescricao(request.ObservacaoParaEntrega)

                ' The obra stored on the contract itself, not the one in the request, becomes the
                ' key for all contract and product rows written below. request.Obra is still
                ' passed separately to the insert and update statements.
                Dim nObra = objGerAcompContratoVenda.BuscaContratoVenda(request.Empresa, request.Obra, request.NumContrato)
                Dim objObra As String = nObra("Obra_conv").Value.ToString

                tmgr.BeginTransaction()

                Dim jaGravouProduto As Boolean
                ' A missing tracking number selects the insert path; any supplied number selects
                ' the update path.
                If request.NumAcompanhamento Is Nothing Then
                    'permissão para inserir acompanhamento de contrato venda
                    ValPermissao = objGerPermissoes.UsuarioPossuiPermissao(usuarioAutenticado, "OBACOMPVENDA", Talledex.UAU.Comp.EnumPermissaoUAU.Inclusao)
                    If Not ValPermissao.TemPermissao Then
                        ' The transaction is already open here, so it is rolled back before
                        ' returning the authorization failure.
                        tmgr.RollbackTransaction()
                        Return ResponseHandler.NaoAutorizado(ValPermissao.MensValidacao, "")
                    End If

                    Using objGerNumControl As New Comp.GerNumControl()
                        ' The new tracking number comes from a control sequence keyed by the
                        ' contract's obra and number plus the company. For example, obra OB01 and
                        ' contract 15 use the key AContVen-OB01-15. The value is stored back into
                        ' the request so the response can return it.
                        request.NumAcompanhamento = objGerNumControl.GeraNumControl("AContVen-" & objObra & "-" & request.NumContrato, CStr(request.Empresa))
                    End Using

                    ' The flag stays False until a product with a positive quantity is written. It
                    ' makes the header row be inserted exactly once, with the first such product,
                    ' and also decides between commit and rollback at the end.
                    jaGravouProduto = False
                    For Each produtoacomp In request.ListaDeProdutos
                        'não grava se estiver com a quantidade = 0
                        If Talledex.UAU.Comp.MetodosGerais.Dbl(produtoacomp.QtdAMedir) > 0 Then
                            'grava as informações do acompanhamento
                            If Not jaGravouProduto Then 'insere o acompanhamento apenas 1 vez!
                                ' Optional values are passed as the literal text Null so they land
                                ' unquoted in the generated SQL. The dates are formatted with
                                ' FormatarDataBD.
                                Dim sSQL As String = objGerAcompContratoVenda.InsereAcompContratoVenda(request.Empresa, objObra, request.NumContrato, request.NumAcompanhamento, Talledex.UAU.Comp.MetodosGerais.FormatarDataBD(request.PeriodoInicio, False), If(request.PeriodoFim Is Nothing, "Null", Talledex.UAU.Comp.MetodosGerais.FormatarDataBD(request.PeriodoFim, False)), usuarioAutenticado, request.ObservacaoParaEntrega, If(request.Responsavel Is Nothing, "Null", request.Responsavel), request.Status, If(request.Motorista Is Nothing, "Null", request.Motorista), Trim(request.CaminhaoPlaca), Trim(request.UFPlaca), request.Obra, If(request.LocalPrestacaoServico Is Nothing, "Null", request.LocalPrestacaoServico))
                                vOperacoesVendas.ExecuteSql(sSQL)
                            End If
                            ' One product row is inserted per product with a positive quantity.
                            ' Products with quantity 0 get no row, but they still go through the
                            ' portfolio and measurement steps below.
                            Dim sSQL1 = objGerAcompContratoVenda.InsereAcompProdContrato(request.Empresa, objObra, request.NumContrato, produtoacomp.NumeroProduto, request.NumAcompanhamento, "Null", produtoacomp.QtdAMedir, "0")
                            vOperacoesVendas.ExecuteSql(sSQL1)
                            jaGravouProduto = True
                        End If
                        'verifica se o item foi fechado por medição na carteira
                        rsNota = objGerAcompContratoVenda.BuscaContratoVenda(request.Empresa, objObra, request.NumContrato)
                        'se o acompanhamento estiver fechado e 
                        If rsNota("AdmCarteira_conv").Value Then
                            'verifica se existe parcelas vinculadas ao acompanhamento de contrato à excluir
                            If Not objGerAcompContratoVenda.ExisteParcelasVinculadasAcompContratoVenda(request.Empresa, objObra, request.NumContrato, request.NumAcompanhamento) Then
                                ' The cleanup runs only when AdmCarteira_conv is set and the
                                ' existence check returns False.
                                objGerAcompContratoVenda.ExcluirParcelasVinculadasAcompContratoVenda(request.Empresa, objObra, request.NumContrato, request.NumAcompanhamento)
                            End If
                        End If

                        'REUNIÃO 13/12//2018 --CONSIDERAR NOME DO USUÁRIO LOGADO 
                        'Se o contrato é administração em carteira. Duplicação este método GravarMedicao
                        'novo processo para gerar medição 07/03/2019
                        If request.Status = Comp.EnumStatusAtendimentoAcompContratoVenda.EmAndamento Then
                            'verifica se existe a medição para o produto
                            If (Not vOperacoesVendas.ExecuteSql(objGerAcompContratoVenda.ContratoAdmCarteiraPossuiMedicao(request.Empresa, objObra, request.NumContrato, request.NumAcompanhamento, produtoacomp.NumeroProduto)).EOF And rsNota("AdmCarteira_conv").Value) Then 'tratamento para perceber quando caiu aqui
                                Dim dblNumProd As Double = objGerAcompContratoVenda.BuscaPrecoProdutoContrato(produtoacomp.NumeroProduto, request.Empresa, objObra, request.NumContrato)
                                ' The measurement value is quantity times the contract's product
                                ' price, passed to ArredN with 2. For example, 4 units at 10.125
                                ' give 40.5.
                                objGerAcompContratoVenda.GravarMedicao(request.Empresa, objObra, request.NumContrato, CStr(request.PeriodoInicio), If(request.PeriodoFim Is Nothing, "Null", request.PeriodoFim), produtoacomp.NumeroProduto, request.NumAcompanhamento, produtoacomp.QtdAMedir, Comp.MetodosGerais.ArredN(Comp.MetodosGerais.Dbl(produtoacomp.QtdAMedir) * Comp.MetodosGerais.Dbl(dblNumProd), 2), usuarioAutenticado)
                            End If
                        End If 'fim administração da carteira
                    Next

                Else 'Update

                    'permissão para atualizar acompanhamento de contrato venda
                    ValPermissao = objGerPermissoes.UsuarioPossuiPermissao(usuarioAutenticado, "OBACOMPVENDA", Talledex.UAU.Comp.EnumPermissaoUAU.Alteracao)
                    ' The update path requires change permission instead of insert permission, and
                    ' rolls back the already open transaction when it is missing.
                    If Not ValPermissao.TemPermissao Then
                        tmgr.RollbackTransaction()
                        Return ResponseHandler.NaoAutorizado(ValPermissao.MensValidacao, "")
                    End If

                    'Atualiza o acompanhamento e produto de acordo com o status informado pelo usuário
                    jaGravouProduto = False
                    ' In this path, the flag is set only when an existing product row is found and
                    ' the header is updated. If every product goes through the insert branch, the
                    ' request still ends in the rollback below.
                    For Each produtoacomp In request.ListaDeProdutos
                        'Verifica se existe o produto/obra/numcontrato/periodo para realizar o update
                        rsNota = vOperacoesVendas.LoadSqlRecordset(objGerAcompContratoVenda.ExisteAcompanhamento(request.Empresa, objObra, request.NumContrato, produtoacomp.NumeroProduto, CStr(request.NumAcompanhamento)))
                        If Not rsNota.EOF Then
                            If Not jaGravouProduto Then
                                ' The header is updated once, together with the first product that
                                ' already has a row. Unlike the insert path, the plate fields are
                                ' passed without Trim.
                                Dim sSQL4 As String = objGerAcompContratoVenda.AtualizaAcompContratoVenda(request.Empresa, objObra, request.NumContrato, request.NumAcompanhamento, Talledex.UAU.Comp.MetodosGerais.FormatarDataBD(request.PeriodoInicio, False), If(request.PeriodoFim Is Nothing, "Null", Talledex.UAU.Comp.MetodosGerais.FormatarDataBD(request.PeriodoFim, False)), request.ObservacaoParaEntrega, If(request.Responsavel Is Nothing, "Null", request.Responsavel), request.Status, If(request.Motorista Is Nothing, "Null", request.Motorista), request.CaminhaoPlaca, request.UFPlaca, request.Obra, If(request.LocalPrestacaoServico Is Nothing, "Null", request.LocalPrestacaoServico))
                                vOperacoesVendas.ExecuteSql(sSQL4)
                                jaGravouProduto = True
                            End If
                            ' A zero or negative quantity leaves the existing product row
                            ' untouched.
                            If produtoacomp.QtdAMedir > 0 Then
                                Dim sSQL As String = objGerAcompContratoVenda.AtualizaAcompProdContrato(produtoacomp.QtdAMedir, request.Empresa, objObra, request.NumContrato, produtoacomp.NumeroProduto, request.NumAcompanhamento)
                                vOperacoesVendas.ExecuteSql(sSQL)
                            End If
                        Else
                            'Se não foi gravado e se veio com o valor no request.NumAcompanhamento , faz insert
                            If Comp.MetodosGerais.Dbl(request.NumAcompanhamento) <> 0 And Comp.MetodosGerais.Dbl(produtoacomp.QtdAMedir) > 0 Then
                                Dim sSQL As String = objGerAcompContratoVenda.InsereAcompProdContrato(request.Empresa, objObra, request.NumContrato, produtoacomp.NumeroProduto, request.NumAcompanhamento, "Null", produtoacomp.QtdAMedir, "0")
                                vOperacoesVendas.ExecuteSql(sSQL)
                            End If
                        End If

                        'verifica se o item foi fechado por medição na carteira
                        rsNota = objGerAcompContratoVenda.BuscaContratoVenda(request.Empresa, objObra, request.NumContrato)
                        'se o acompanhamento estiver fechado e 
                        If rsNota("AdmCarteira_conv").Value Then
                            'verifica se existe parcelas vinculadas ao acompanhamento de contrato a excluir
                            If Not objGerAcompContratoVenda.ExisteParcelasVinculadasAcompContratoVenda(request.Empresa, objObra, request.NumContrato, request.NumAcompanhamento) Then
                                objGerAcompContratoVenda.ExcluirParcelasVinculadasAcompContratoVenda(request.Empresa, objObra, request.NumContrato, request.NumAcompanhamento)
                            End If
                        End If

                        'REUNIÃO 13/12//2018 --CONSIDERAR NOME DO USUÁRIO LOGADO 
                        'Se o contrato é administração em carteira. Duplicação este método GravarMedicao
                        'novo processo para gerar medição 07/03/2019
                        If request.Status = Comp.EnumStatusAtendimentoAcompContratoVenda.EmAndamento Then
                            'verifica se existe a medição para o produto
                            If (Not vOperacoesVendas.ExecuteSql(objGerAcompContratoVenda.ContratoAdmCarteiraPossuiMedicao(request.Empresa, objObra, request.NumContrato, request.NumAcompanhamento, produtoacomp.NumeroProduto)).EOF And rsNota("AdmCarteira_conv").Value) Then
                                Dim dblNumProd As Double = objGerAcompContratoVenda.BuscaPrecoProdutoContrato(produtoacomp.NumeroProduto, request.Empresa, objObra, request.NumContrato)
                                objGerAcompContratoVenda.GravarMedicao(request.Empresa, objObra, request.NumContrato, CStr(request.PeriodoInicio), If(request.PeriodoFim Is Nothing, "Null", request.PeriodoFim), produtoacomp.NumeroProduto, request.NumAcompanhamento, produtoacomp.QtdAMedir, Comp.MetodosGerais.ArredN(Comp.MetodosGerais.Dbl(produtoacomp.QtdAMedir) * Comp.MetodosGerais.Dbl(dblNumProd), 2), usuarioAutenticado)
                            End If
                        End If 'fim administração da carteira
                    Next
                End If

                ' Commit happens only when the flag shows that a header was inserted or updated.
                ' Otherwise, a request that wrote nothing, or only inserted product rows during an
                ' update, is rolled back and rejected.
                If jaGravouProduto Then
                    tmgr.CommitTransaction()
                    Return ObterAcompanhamentoResponse(request)

                Else
                    tmgr.RollbackTransaction()
                    Return BadRequest("Houve um erro na gravação do acompanhamento.")
                End If
            Catch ex As Exception
                ' Any exception, including one rethrown from validation, rolls back and is
                ' returned as a 400 carrying the exception message.
                tmgr.RollbackTransaction()
                Return BadRequest(ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Builds the success body from the request. NumAcompanhamento holds the newly generated
        ''' number on the insert path, and Obra is the one the caller sent, not the contract's obra
        ''' used as the key.
        ''' </summary>
        Private Function ObterAcompanhamentoResponse(request As AcompanhamentoContratoVendaRequest) As IHttpActionResult
            Dim response As New AcompanhamentoContratoVendaResponse
            response.Empresa = request.Empresa
            response.Obra = request.Obra
            response.NumContrato = request.NumContrato
            response.NumAcompanhamento = request.NumAcompanhamento
            Return Ok(response)
        End Function

    End Class
End Namespace
