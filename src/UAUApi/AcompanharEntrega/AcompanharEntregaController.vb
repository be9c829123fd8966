' Serves two delivery-tracking endpoints for one company and site, called obra in the code.
' ConsultarProcessos lists payment processes with their stock items. AcompanharPreEntrega records
' or updates a pre-delivery, meaning invoice keys, boleto barcodes and item quantities and prices,
' for a single process. Both actions first check that the company and site exist and that the
' authenticated user may access the site. AcompanharPreEntrega opens the thread's transaction,
' then runs ValidarPreEntrega, then ManterPreEntrega, which ends by reading the saved rows back
' through RetornarPreEntrega. The private helpers rethrow every exception, so each public action's
' Catch turns any failure into a server-error response.
Imports System.Net
Imports System.Text
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models.AcompanharEntrega
Imports Talledex.UAU
Imports Talledex.UAU.Comp

Namespace AcompanharEntrega
  ''' <summary>
  ''' The version segment in the route prefix is filled from the request URL, so each action is
  ''' reached under the same versioned path followed by its own route name.
  ''' </summary>
  <RoutePrefix("api/v{version:apiVersion}/AcompanharEntrega")>
  Public Class AcompanharEntregaController
    Inherits ApiController
    ''' <summary>
    ''' The SwaggerResponse attributes below only describe the response shapes. The action itself
    ''' picks which of them it returns.
    ''' </summary>
    <RouteAttribute("ConsultarProcessos"), Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Consultar Processos", GetType(List(Of ProcessoDePagamentoResponse)))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Function ConsultarProcessos(request As ConsultarProcessosRequest) As IHttpActionResult

      ' A single GerObras instance serves both the existence check and the access check that
      ' follow.
      Dim gerObras = New GerObras
      Try

        ' An empty row set for the company and site pair means that pair is unknown. This returns
        ' before any access or data lookup runs.
        If gerObras.ConsultarObraPorChave(request.empresa, request.obra).RowCount = 0 Then
          Return ResponseHandler.BadRequest("Empresa e/ou obra informadas não existem.")
        End If

        ' The access check uses the authenticated user's name as it is returned, without
        ' upper-casing it. ValidarPreEntrega upper-cases the name before making the same check.
        Dim resultadoPermissaoObra As ResultadoExecucao = gerObras.VerificarUsuarioAcessoNaObra(AutenticadorHandler.UsuarioAutenticado(), request.empresa, request.obra)
        If resultadoPermissaoObra.Sucesso = False Then
          Return ResponseHandler.NaoAutorizado(resultadoPermissaoObra.Mensagem)
        End If

        ' RetornarProcessos may throw. The Catch below then turns the exception into a
        ' server-error response instead of a bad request.
        Return Ok(RetornarProcessos(request))

      Catch ex As Exception
        Return ResponseHandler.ServerError(ex)
      End Try

    End Function

    <RouteAttribute("AcompanharPreEntrega"), Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Acompanhar Pre Entrega", GetType(List(Of ProcessoDePagamentoResponse)))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function AcompanharPreEntrega(request As PreEntregaRequest) As IHttpActionResult

      Dim gerObras = New GerObras
      Dim resultadoPermissaoObra As ResultadoExecucao
      Dim userName As String = AutenticadorHandler.UsuarioAutenticado()
      ' The transaction manager comes from the current thread, so any repository calls on this
      ' thread between Begin and Commit or Rollback share the same transaction.
      Dim tran As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()

      Try

        ' These two checks run before BeginTransaction, so they return early without opening a
        ' transaction.
        If gerObras.ConsultarObraPorChave(request.Empresa, request.Obra).RowCount = 0 Then
          Return ResponseHandler.BadRequest("Empresa e/ou obra informadas não existem.")
        End If


        resultadoPermissaoObra = gerObras.VerificarUsuarioAcessoNaObra(userName, request.Empresa, request.Obra)

        If resultadoPermissaoObra.Sucesso = False Then
          Return ResponseHandler.NaoAutorizado(resultadoPermissaoObra.Mensagem)
        End If

        ' The transaction is opened before validation because ValidarPreEntrega calls
        ' AtualizarCodigoBarrasNoProcessoPgto. The rollback on a failed validation therefore also
        ' covers whatever those calls write.
        tran.BeginTransaction()
        Dim resultValidaInclusao As ResultadoExecucao = ValidarPreEntrega(request)
        ' Both conditions must hold to reject the request. A result that has Sucesso False with
        ' any other Tipo falls through and is saved and committed like a valid request.
        If resultValidaInclusao.Sucesso = False And resultValidaInclusao.Tipo = ResultadoExecucao.TipoMensagemResultadoExecucao.Erro Then
          tran.RollbackTransaction()
          Return ResponseHandler.BadRequest(resultValidaInclusao.Mensagem)
        End If
        ' ManterPreEntrega writes the pre-delivery header, its items and a comment, and returns
        ' the rows read back. All of this happens inside the open transaction.
        Dim obj = ManterPreEntrega(request)
        tran.CommitTransaction()

        Return Ok(obj)
      Catch ex As Exception
        ' Every exception reaches this rollback, including one from ManterPreEntrega after some
        ' rows were written, so none of the partial writes are committed.
        tran.RollbackTransaction()
        Return ResponseHandler.ServerError(ex)
      End Try

    End Function

    ' Dentro do accesskeysapi no uau , tem que ter a chave "APIACOMPANHARENTREGA/INTEGRACAO" cadastrada para o usuario
    ' Para cadastrar no apiexecutor, precisa criar uma variavel de usuario com tipo da variável desejada, após isso, também precisará atribuir a chave acima no usuário desejado
    Private Function RetornarProcessos(request As ConsultarProcessosRequest) As List(Of ProcessoDePagamentoResponse)

      ' One GerAcompEntrega instance is used for both queries below: the process list and the
      ' items for those processes.
      Dim gerAcompEntrega As New Suprimentos.GerAcompEntrega

      Try
        ' The filter key is the company and site joined by a pipe, for example 1 and "OB01" become
        ' "1|OB01". Adiantamento_ProcPar equal to -1 maps to "Sim" and any other value to "Não". A
        ' DBNull delivery date becomes Nothing.
        Dim processos = gerAcompEntrega.ConsultarDadosEntrega(request.empresa & "|" & request.obra).GetDataSet.Tables(0).AsEnumerable.Select(Function(processo) New ProcessoDePagamentoResponse With {
                                                                                                        .Cotacao = processo("NumCot_Proc"),
                                                                                                        .OrdemDeCompra = processo("OrdemCompra_Proc"),
                                                                                                        .Antecipado = If(processo("Adiantamento_ProcPar") = -1, "Sim", "Não"),
                                                                                                        .Processo = processo("Num_Proc"),
                                                                                                        .CodigoFornecedor = processo("CodForn_Proc"),
                                                                                                        .NomeFornecedor = processo("Nome_pes"),
                                                                                                        .Subtotal = processo("SubTotal"),
                                                                                                        .Desconto = processo("Desconto"),
                                                                                                        .Total = processo("MyVal"),
                                                                                                        .Tipo = processo("TipoDoc_Proc"),
                                                                                                        .DataPrevista = If(IsDBNull(processo("DtEntregaFormatada")), Nothing, processo("DtEntregaFormatada"))
                                                                                                        }).ToList()


        ' Each process becomes a pipe-joined key of company, site, process, purchase order and
        ' quotation. For example 1, "OB01", 25, 3 and 7 give "1|OB01|25|3|7". The key order has to
        ' match what RetornarItensAcompanhar expects.
        Dim chaves = processos.Select(Function(proc) request.empresa & "|" & request.obra & "|" & proc.Processo & "|" & proc.OrdemDeCompra & "|" & proc.Cotacao).ToList()

        ' Single quotes inside each key are doubled, and the keys are joined with commas inside
        ' one outer pair of quotes. Keys "1|A|25|3|7" and "1|A|26|0|0" are sent as
        ' '1|A|25|3|7,1|A|26|0|0'. When there are no processes, the argument is just two quotes.
        Dim itens = gerAcompEntrega.RetornarItensAcompanhar(String.Format("'{0}'", String.Join(",", chaves.Select(Function(chave) Replace(chave, "'", "''")).ToArray))).GetDataSet.Tables(0).AsEnumerable.Select(Function(item) New EstoqueProcessoResponse With {
                                                                                                               .Insumo = item("CodInsProc_Item"),
                                                                                                               .DescricaoInsumo = item("Descr_ins"),
                                                                                                               .Unidade = item("UnidProc_item"),
                                                                                                               .Quantidade = item("Qtde_Est"),
                                                                                                               .PrecoUnitario = item("ValUnitProc_item"),
                                                                                                               .SubTotal = item("SubTotal"),
                                                                                                               .Total = item("MyVal"),
                                                                                                               .NumeroProcesso = item("NumProc_Est")
                                                                                                                }).ToList()

        ' Items are attached by matching the stock row's process number to the process number. A
        ' process that has no matching stock rows gets an empty list rather than Nothing, because
        ' FindAll returns an empty list.
        For Each processo In processos
          Dim listaEstoque As New List(Of EstoqueProcessoResponse)
          listaEstoque = itens.FindAll(Function(item) item.NumeroProcesso = processo.Processo)
          processo.Itens = listaEstoque
        Next

        Return processos

      Catch ex As Exception
        ' A bare Throw keeps the original stack trace, and the calling action's Catch reports it
        ' as a server error.
        Throw

      End Try


    End Function

    ''' <summary>
    ''' Returns the pre-delivery rows as stored after the insert or update, not the values echoed
    ''' from the request.
    ''' </summary>
    Private Function ManterPreEntrega(request As PreEntregaRequest) As List(Of PreEntregaResponse)

      Dim gerPreAcompEntrega As New Repositorio.PreAcompEntrega
      Dim PreAcompEntregaInfo As Repositorio.PreAcompEntregaInfo
      Dim gerItensPreAcompEntrega As New Repositorio.ItensPreAcompEntrega
      Dim listaItemPreEntregaInfo As New List(Of Repositorio.ItensPreAcompEntregaInfo)
      Dim ConsultaItemPreAcompEntregaInfo As New List(Of Repositorio.ItensPreAcompEntregaInfo)

      ' The user name is upper-cased before it is stored in the registration and change fields and
      ' in the comment.
      Dim user As String = UCase(AutenticadorHandler.UsuarioAutenticado)
      Dim codPreAcomp As Integer
      Dim gerAcompEntrega As New Suprimentos.GerAcompEntrega
      Dim dadosProc As New Repositorio.Dados_Proc
      Dim result As New List(Of PreEntregaResponse)

      Try
        Dim gerAnexo As New GerAnexo
        Dim textoComentario As New System.Text.StringBuilder
        ' Each line is added only when its field has text. A request without keys or barcodes
        ' still produces a comment, holding only the header and any item blocks.
        If Not String.IsNullOrEmpty(request.ChaveNotaFiscal) Then
          textoComentario.AppendLine(String.Format("Chave NF: {0}", request.ChaveNotaFiscal))
        End If
        If Not String.IsNullOrEmpty(request.CodigoDoBoleto) Then
          textoComentario.AppendLine(String.Format("Código de barras: {0}", request.CodigoDoBoleto))
        End If
        If Not String.IsNullOrEmpty(request.ChaveNotaFiscalFrete) Then
          textoComentario.AppendLine(String.Format("Chave NF frete: {0}", request.ChaveNotaFiscalFrete))
        End If
        If Not String.IsNullOrEmpty(request.CodigoDoBoletoFrete) Then
          textoComentario.AppendLine(String.Format("Código de barras frete: {0}", request.CodigoDoBoletoFrete))
        End If

        ' The header is filled from the request every time. Whether it becomes an insert or an
        ' update is decided after the lookup by process below.
        PreAcompEntregaInfo = New Repositorio.PreAcompEntregaInfo
        PreAcompEntregaInfo.Empresa_pae = request.Empresa
        PreAcompEntregaInfo.Obra_pae = request.Obra
        PreAcompEntregaInfo.NumProc_pae = request.Processo
        PreAcompEntregaInfo.ChaveNFe_pae = request.ChaveNotaFiscal
        PreAcompEntregaInfo.CodigoBarra_pae = request.CodigoDoBoleto
        PreAcompEntregaInfo.ChaveNfeFrete_pae = request.ChaveNotaFiscalFrete
        PreAcompEntregaInfo.CodigoBarraFrete_pae = request.CodigoDoBoletoFrete
        PreAcompEntregaInfo.DataCad_pae = Date.Now
        PreAcompEntregaInfo.UsrCad_pae = user
        PreAcompEntregaInfo.DataAlt_pae = Date.Now
        PreAcompEntregaInfo.UsrAlt_pae = user

        ' At most the first matching pre-delivery is used: Num_pae is read from the repository's
        ' current row.
        gerPreAcompEntrega.ConsultarPreEntregaPorProcesso(request.Empresa, request.Obra, request.Processo, False)
        ' Se é um cadastro novo...
        If gerPreAcompEntrega.RowCount = 0 Then
          ' The number returned by Insert becomes codPreAcomp, which every item below is tied to
          ' through NumPae_ipae.
          codPreAcomp = gerPreAcompEntrega.Insert(PreAcompEntregaInfo)
        Else
          ' For an existing pre-delivery, its number is reused and its current items are loaded.
          ' These loaded items decide below whether each request item is altered or inserted.
          codPreAcomp = gerPreAcompEntrega.Num_pae
          gerItensPreAcompEntrega.ConsultarItensPreEntrega(gerPreAcompEntrega.Num_pae)
          ConsultaItemPreAcompEntregaInfo = gerItensPreAcompEntrega.GetToList(Of Repositorio.ItensPreAcompEntregaInfo)

          ' Num_pae is copied onto the new header object so that Alter targets the existing row
          ' rather than a new one.
          PreAcompEntregaInfo.Num_pae = gerPreAcompEntrega.Num_pae
          PreAcompEntregaInfo.DataAlt_pae = Date.Now
          PreAcompEntregaInfo.UsrAlt_pae = user
          gerPreAcompEntrega.Alter(PreAcompEntregaInfo)
        End If

        ' Without Itens, the stored items are left as they are and the comment gets no item
        ' blocks.
        If Not IsNothing(request.Itens) Then

          ' The blank line separates the key and barcode lines from the item blocks. Each item
          ' block also ends with a blank line.
          textoComentario.AppendLine("")

          For Each item In request.Itens

            textoComentario.AppendLine(String.Format("Código do item: {0}", item.CodigoItem))
            textoComentario.AppendLine(String.Format("Quantidade: {0}", item.Quantidade))
            textoComentario.AppendLine(String.Format("Preço: {0}", item.Preco))
            textoComentario.AppendLine("")

            ' Each item is tied to codPreAcomp, which is the new or the existing pre-delivery
            ' number.
            listaItemPreEntregaInfo.Add(New Repositorio.ItensPreAcompEntregaInfo With {
                                        .CodItemProc_ipae = item.CodigoItem,
                                        .QtdeProc_ipae = item.Quantidade,
                                        .ValUnitProc_ipae = item.Preco,
                                        .NumPae_ipae = codPreAcomp
                                       })

          Next

          ' Items are matched by item code only. When an existing item has code "X10", a request
          ' item "X10" reuses that row's Num_ipae and is altered, while "X11" is inserted. Stored
          ' items that are missing from the request are never deleted. For a new pre-delivery the
          ' loaded list is empty, so every item is inserted.
          For Each item In listaItemPreEntregaInfo
            Dim conditionIndex As Integer
            conditionIndex = ConsultaItemPreAcompEntregaInfo.FindIndex(Function(x) x.CodItemProc_ipae = item.CodItemProc_ipae)
            If conditionIndex <> -1 Then
              item.Num_ipae = ConsultaItemPreAcompEntregaInfo(conditionIndex).Num_ipae
              gerItensPreAcompEntrega.Alter(item)
            Else
              gerItensPreAcompEntrega.Insert(item)
            End If
          Next

        End If

        ' Inclui o texto do botão "detalhes" (texto animação vermelho = p_FAComentario 2)
        gerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PROCESSO " & request.Processo & "-" & request.Obra), String.Format("Registro de pré-entrega {0}", If(gerPreAcompEntrega.RowCount = 0, "realizado", "atualizado")) & vbNewLine & textoComentario.ToString, Now, user, request.Empresa)

        'Inclui os anexos
        gerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PROCESSO " & request.Processo & "-" & request.Obra), request.Empresa)

        ' The response is re-read by company, site and process, so it reflects the rows as written
        ' inside the still-open transaction.
        Return RetornarPreEntrega(request.Empresa, request.Obra, request.Processo)

      Catch ex As Exception
        Throw
      End Try
    End Function

    ''' <summary>
    ''' Collects every failure into one multi-line message instead of stopping at the first one, so
    ''' a client sees all problems in one response. Only the final Tipo and Sucesso tell the caller
    ''' whether to reject.
    ''' </summary>
    Private Function ValidarPreEntrega(request As PreEntregaRequest) As ResultadoExecucao

      Dim user As String = AutenticadorHandler.UsuarioAutenticado()

      ' The upper-cased name is used for the site-access and window-permission checks. The
      ' original name is passed to the tolerance checks.
      Dim userName As String = UCase(user)
      Dim gerResultadoExecucao As New ResultadoExecucao
      Dim gerValidadePermissao As New Comp.Seguranca.ValidadePermissao
      Dim msgValid As String = String.Empty
      Dim gerFinanceiro As New GerFinanceiro
      Dim gerInsumosGeral As New GerInsumosGeral
      Dim gerProcessoPagamento As New GerProcessoPagamento
      Dim gerAcompEntrega As New Suprimentos.GerAcompEntrega
      Dim gerComposicoes As New GerComposicoes
      Dim gerPermissoes As New GerPermissoes
      Dim gerNotaFiscalEntrada As New Talledex.UAU.Fiscal.GerNotaFiscalEntrada
      Dim gerObras As New GerObras
      Dim gerSiAprov As New Obras.GerSiAprov
      Dim dadosProcesso = New Repositorio.Dados_Proc

      Dim msgNaoAutorizado As New Text.StringBuilder

      Try

        ' This repeats the existence and access checks already done by the action, adding their
        ' messages to the list instead of returning early.
        If gerObras.ConsultarObraPorChave(request.Empresa, request.Obra).RowCount = 0 Then
          msgNaoAutorizado.AppendLine("Empresa e/ou obra informadas não existem.")
        End If

        'Valida se usuário tem acesso a obra.
        gerResultadoExecucao = gerObras.VerificarUsuarioAcessoNaObra(userName, request.Empresa, request.Obra)
        If gerResultadoExecucao.Sucesso = False Then
          msgNaoAutorizado.AppendLine(gerResultadoExecucao.Mensagem)
        End If

        ' Validar se o usuário tem permissão (caixa Acesso à Janela) para Acompanhar Entrega (FIANALISE)
        Dim permissaoTela = gerPermissoes.UsuarioPossuiPermissao((UCase(userName)), "FIANALISE", EnumPermissaoUAU.Inclusao)
        If permissaoTela.TemPermissao = False Then
          msgNaoAutorizado.AppendLine(permissaoTela.MensValidacao)
        End If

        ' The process row loaded here supplies the supplier, document type and CodMed_Proc used by
        ' later checks. The later checks still run when this lookup finds nothing.
        dadosProcesso = gerProcessoPagamento.ConsultarDadosProcessoPorChave(request.Empresa, request.Obra, request.Processo)
        If dadosProcesso.RowCount = 0 Then
          msgNaoAutorizado.AppendLine("Processo não encontrado para a empresa e obra informados.")
        End If

        ' The pending-delivery query is narrowed to this process. When it finds no row, the
        ' process is reported as no longer pending.
        If gerAcompEntrega.ConsultarDadosEntrega(request.Empresa & "|" & request.Obra, False, False, "", request.Processo).RowCount = 0 Then
          msgNaoAutorizado.AppendLine("O processo não está mais pendente para ser acompanhado.")
        End If

        'validação da chave(cod. de barras) da Nota Fiscal
        msgValid = gerNotaFiscalEntrada.NumeroNFEstaValido(request.ChaveNotaFiscal, "NF", False)
        ' NumeroNFEstaValido returns an error text. An empty string means the key passed.
        If String.IsNullOrEmpty(msgValid) = False Then
          msgNaoAutorizado.AppendLine(msgValid)
        End If

        ' Validar Chave NF frete (FAFReferencia_NotaFiscal3)
        msgValid = gerNotaFiscalEntrada.NumeroNFEstaValido(request.ChaveNotaFiscalFrete, "NF", False)
        If String.IsNullOrEmpty(msgValid) = False Then
          msgNaoAutorizado.AppendLine(msgValid)
        End If

        ' The Using block disposes GerPessoas after the CNPJ check.
        Using gerPessoas As New GerPessoas
          With request

            'Se permite que seja diferente a raiz do CNPJ do Fornecedor - só mostra essa validação quando for diferente
            If .ChaveNotaFiscal <> "" AndAlso gerNotaFiscalEntrada.NaoPermiteCNPJRaizDifForn = True Then
              Dim dadosPessoa = gerPessoas.ConsultarPessoasPorChave(dadosProcesso.CodForn_Proc)
              ' A non-zero row count converts to True, so the comparison runs only when the
              ' supplier was found.
              If dadosPessoa.RowCount Then
                ' Only legal-entity suppliers have the CNPJ root of their registration compared
                ' with the root in the invoice key.
                If dadosPessoa.Tipo_pes = GerPessoas.EnumTipoPessoa.Juridica AndAlso gerNotaFiscalEntrada.CompararRaizChaveCNPJ(.ChaveNotaFiscal, dadosPessoa.Cpf_pes) = False Then
                  msgNaoAutorizado.AppendLine("Não foi possível carregar as informações da NF-e." & vbNewLine &
                    "A raiz do CNPJ da nota fiscal é diferente da raiz do CNPJ do fornecedor")
                End If
              End If
            End If
          End With
        End Using

        ' Validar Código de barras (FAFCodBarra_Fornecedor)
        Dim NumProcVinculadoFrete = request.Processo
        ' Two process numbers are resolved. For a freight document the main barcode goes to the
        ' parent process. Otherwise the freight barcode goes to the freight process linked to this
        ' one.
        Dim numProcVinculado = request.Processo
        If dadosProcesso.TipoDoc_Proc = 4 Then ' Frete
          numProcVinculado = gerProcessoPagamento.BuscarProcessoPai(request.Empresa, request.Obra, request.Processo)
        Else
          Using gerFreteDataPagto As New Obras.ApropriacaoDataPagamento
            NumProcVinculadoFrete = gerFreteDataPagto.ConsultarProcessoVinculadoFrete(request.Empresa, request.Obra, request.Processo)
          End Using
        End If

        ' The barcode is written to the process first and validated afterwards. A failed write
        ' reports its own message, and the validation is then skipped.
        If String.IsNullOrEmpty(request.CodigoDoBoleto) = False Then
          gerResultadoExecucao = gerProcessoPagamento.AtualizarCodigoBarrasNoProcessoPgto(request.Empresa, request.Obra, numProcVinculado, request.CodigoDoBoleto)
          If gerResultadoExecucao.Sucesso Then
            gerResultadoExecucao = gerFinanceiro.ValidarCodigoBarras(request.CodigoDoBoleto, request.Empresa, request.Obra, numProcVinculado, False)
            If gerResultadoExecucao.Sucesso = False Then
              msgNaoAutorizado.AppendLine(String.Format("CodigoDoBoleto: {0}", gerResultadoExecucao.Mensagem))
            End If
          Else
            msgNaoAutorizado.AppendLine(gerResultadoExecucao.Mensagem)
          End If
        End If

        ' Validar Código de barras frete (FAFCodBarraFrete_Fornecedor)
        If NumProcVinculadoFrete <> 0 AndAlso String.IsNullOrEmpty(request.CodigoDoBoletoFrete) = False Then
          ' This step runs only when a linked freight process was found, a non-zero number, and a
          ' freight barcode was sent. It then follows the same write-then-validate order as the
          ' main barcode.
          gerResultadoExecucao = gerProcessoPagamento.AtualizarCodigoBarrasNoProcessoPgto(request.Empresa, request.Obra, NumProcVinculadoFrete, request.CodigoDoBoletoFrete)
          If gerResultadoExecucao.Sucesso Then
            gerResultadoExecucao = gerFinanceiro.ValidarCodigoBarras(request.CodigoDoBoletoFrete, request.Empresa, request.Obra, NumProcVinculadoFrete, False)
            If gerResultadoExecucao.Sucesso = False Then
              msgNaoAutorizado.AppendLine(String.Format("CodigoDoBoletoFrete: {0}", gerResultadoExecucao.Mensagem))
            End If
          Else
            msgNaoAutorizado.AppendLine(gerResultadoExecucao.Mensagem)
          End If
        End If

        ' Item checks run in stages. First every code must exist in the catalog. Then every code
        ' must belong to the process. Only after both pass are the price and quantity tolerances
        ' checked.
        If Not IsNothing(request.Itens) Then
          Dim chaves As List(Of String)
          Dim composicoes As List(Of Repositorio.ComposicoesInfo)
          Dim insumos As List(Of Repositorio.InsumosGeralInfo)
          Dim itensProcesso As List(Of Repositorio.Itens_ProcInfo)

          ' For document type 26 the codes are looked up as compositions, and the message calls
          ' them services. For every other type they are looked up as inputs.
          If dadosProcesso.TipoDoc_Proc = 26 Then
            chaves = request.Itens.Select(Function(x) x.CodigoItem).ToList()
            ' Quotes in each code are doubled, and the codes are joined with "','". For example
            ' "A" and "B'C" become A','B''C.
            composicoes = gerComposicoes.ConsultarComposicoesPorChaves(String.Join("','", chaves.Select(Function(x) Replace(x, "'", "''")).ToArray)).GetToList(Of Repositorio.ComposicoesInfo)
            ' After this filter, chaves holds only the codes that the lookup did not return. An
            ' empty list means every code exists.
            chaves = chaves.FindAll(Function(x) composicoes.FindIndex(Function(w) w.Cod_comp = x) = -1)
            If chaves.Count Then
              msgNaoAutorizado.AppendLine("Os serviços listados abaixo não estão cadastrados no sistema.")
              msgNaoAutorizado.AppendLine("")
              msgNaoAutorizado.AppendLine(String.Format("{0}", String.Join(", ", chaves.ToArray)))
            End If
          Else
            chaves = request.Itens.Select(Function(x) x.CodigoItem).ToList()
            insumos = gerInsumosGeral.ConsultarInsumosGeralPorChaves(String.Join("','", chaves.Select(Function(x) Replace(x, "'", "''")).ToArray)).GetToList(Of Repositorio.InsumosGeralInfo)
            chaves = chaves.FindAll(Function(x) insumos.FindIndex(Function(w) w.Cod_ins = x) = -1)
            If chaves.Count Then
              msgNaoAutorizado.AppendLine("Os insumos listados abaixo não estão cadastrados no sistema.")
              msgNaoAutorizado.AppendLine("")
              msgNaoAutorizado.AppendLine(String.Format("{0}", String.Join(", ", chaves.ToArray)))
            End If
          End If
          ' This stage is reached only when no code was missing in the catalog stage, because
          ' chaves is rebuilt from the full request list.
          If chaves.Count = 0 Then
            chaves = request.Itens.Select(Function(x) x.CodigoItem).ToList()
            itensProcesso = gerProcessoPagamento.ConsultarItensProcPorProcesso(request.Empresa, request.Obra, request.Processo).GetToList(Of Repositorio.Itens_ProcInfo)
            ' Codes are compared with the process's item codes. Any code not on the process is
            ' listed in a single message, and the tolerance checks are then skipped.
            chaves = chaves.FindAll(Function(x) itensProcesso.FindIndex(Function(w) w.CodInsProc_Item = x) = -1)
            If chaves.Count > 0 Then
              msgNaoAutorizado.AppendLine(String.Format("Os insumos ""{0}"" não pertencem ao processo {1}.", String.Join(", ", chaves.ToArray), request.Processo))
            Else
              For Each item In request.Itens
                ' The composition row count is turned into 1 or 0 for the tolerance calls below. A
                ' count of 2 still gives 1.
                Dim isComposicao = gerComposicoes.ConsultarComposicoesPorChave(item.CodigoItem).RowCount
                Dim index As Integer
                index = itensProcesso.FindIndex(Function(x) x.CodInsProc_Item = item.CodigoItem)
                If index <> -1 Then
                  ' The sent price is compared with the process's unit price for that item. The
                  ' process's quantity is the reference in the quantity check below. Each failure
                  ' adds its own message.
                  gerResultadoExecucao = gerAcompEntrega.ValidarToleranciaPreco(request.Empresa, request.Obra, item.CodigoItem, dadosProcesso.CodMed_Proc, user, item.Preco, itensProcesso(index).ValUnitProc_Item, "###,###,##0.00", IIf(isComposicao, 1, 0))
                  If gerResultadoExecucao.Sucesso = False Then
                    msgNaoAutorizado.AppendLine(gerResultadoExecucao.Mensagem)
                  End If
                  gerResultadoExecucao = gerAcompEntrega.ValidarToleranciaQuantidade(request.Empresa, request.Obra, item.CodigoItem, dadosProcesso.CodMed_Proc, user, item.Quantidade, itensProcesso(index).QtdeProc_Item, "###,###,##0.00", IIf(isComposicao, 1, 0))
                  If gerResultadoExecucao.Sucesso = False Then
                    msgNaoAutorizado.AppendLine(gerResultadoExecucao.Mensagem)
                  End If
                End If
              Next
            End If
          End If
        End If

        ' The messages left in the result by the last check are cleared. They are replaced by the
        ' accumulated text, which holds every failure, one per line.
        gerResultadoExecucao.LimparMensagem()
        gerResultadoExecucao.Mensagem = msgNaoAutorizado.ToString

        ' Sucesso is recomputed only when Tipo equals 1, becoming True exactly when no message was
        ' collected. With any other Tipo, Sucesso keeps whatever the last check set.
        If gerResultadoExecucao.Tipo = 1 Then
          gerResultadoExecucao.Sucesso = String.IsNullOrEmpty(msgNaoAutorizado.ToString)
        End If

        Return gerResultadoExecucao
      Catch ex As Exception
        Throw
      End Try

    End Function

    ''' <summary>
    ''' Reads every pre-delivery stored for the company, site and process, and attaches each one's
    ''' items.
    ''' </summary>
    Private Function RetornarPreEntrega(empresa As Short, obra As String, processo As Integer)

      Dim GerpreAcomp As New Repositorio.PreAcompEntrega
      Dim result As New List(Of PreEntregaResponse)

      Try

        GerpreAcomp.ConsultarPreEntregaPorProcesso(empresa, obra, processo, False)

        ' Each header row is mapped field by field, and items are added in the loop below.
        result = GerpreAcomp.GetDataSet.Tables(0).AsEnumerable.Select(Function(item) New PreEntregaResponse With {
             .NumeroPreEntrega = item("Num_pae"),
             .Empresa = item("Empresa_pae"),
             .Obra = item("Obra_pae"),
             .Processo = item("NumProc_pae"),
             .ChaveNotaFiscal = item("ChaveNFe_pae"),
             .ChaveNotaFiscalFrete = item("ChaveNFeFrete_pae"),
             .CodigoDoBoleto = item("CodigoBarra_pae"),
             .CodigoDoBoletoFrete = item("CodigoBarraFrete_pae")
     }).ToList

        For Each item In result
          Dim gerItensPreAcomp As Repositorio.ItensPreAcompEntrega
          gerItensPreAcomp = New Repositorio.ItensPreAcompEntrega
          gerItensPreAcomp.ConsultarItensPreEntrega(item.NumeroPreEntrega)
          ' When a pre-delivery has no items, Itens is left unset rather than set to an empty
          ' list.
          If gerItensPreAcomp.RowCount <> 0 Then
            With item
              .Itens = gerItensPreAcomp.GetDataSet.Tables(0).AsEnumerable.Select(Function(itens) New ItemPreEntregaResponse With {
                .CodigoItem = itens("CodItemProc_ipae"),
                .Quantidade = itens("QtdeProc_ipae"),
                .Preco = itens("ValUnitProc_Ipae")
              }).ToList()
            End With
          End If
        Next
        Return result

      Catch ex As Exception
        Throw
      End Try
    End Function
  End Class
End Namespace
