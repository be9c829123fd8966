' Manages card receipt orders (pedidos de recebimento) tied to sale or proposal installments. It
' validates the installments and their discounts, and asks the external order service reached
' through GerIntegraCartaoNTK to create, query or cancel an order. It keeps one PedidosRecebimento
' row per installment in step with that remote order. Rows are inserted with Status_pr 0, which
' the lookups here treat as open; a cancelled order moves its rows to a status from 3 to 8, and an
' approved order is posted as receipts grouped by payment date. Methods build their own
' repositories and managers, so apart from the dispose flag and the Random kept by
' GerarPedidoPgtoProduto, calls share state only through the database.
' RetornarParcelasPedidosReajustadas refreshes the values that ValidarValoresParcelasPedido
' checks, and the latter can rewrite the ValorTotal that GerarPedidoPgtoProduto later sends.
Imports UAUADODB

Namespace Gerenciadores
''' <summary>
''' ComClass exposes the public members of this class to COM callers as well as to .NET code.
''' </summary>
<ComClass()>
Public Class GerPedidoRecebimentoCartao
    Implements IDisposable

#Region "IDisposable"
    Private disposedValue As Boolean ' Para detectar chamadas de redundância

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    'Visual Basic acrescentou esse código no final para implementar corretamente o Padrão Descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere esse código. Coloque o código de liberação em Dispose(disposing As Boolean).
        Dispose(True)
    End Sub
#End Region

#Region "Novo Fluxo"

    ''' <summary>
    ''' Creates the remote order for a set of installments and returns its outcome. numPedido is
    ''' passed by reference into EfetuarPedidoDeRecebimento, which is where it gets the order number
    ''' used in the success message. The whole request is refused, before any remote call, as soon
    ''' as one installment's newest order row is still open. Nothing is written to
    ''' PedidosRecebimento here; GravarPedidoPgtoProduto writes the rows from an IntencaoPedido.
    ''' </summary>
    Public Function GerarPedidoPgtoProduto(dadosPedidoProdutoNTK As DTOs.DTOPedidoProdutoNTK, ByRef numPedido As Integer) As Comp.ResultadoExecucao

        Dim dadosparcela As DTOs.DadosEfetuarPedidoRecebimento = New DTOs.DadosEfetuarPedidoRecebimento
        Dim produtosPedidos As List(Of DTOs.Cartao.ProdutosPedido) = New List(Of DTOs.Cartao.ProdutosPedido)
        Dim intNTK As New GerIntegraCartaoNTK
        Dim oGerMeioPagamento As New Comp.GerMeioPagamento
        Dim resultado As New Comp.ResultadoExecucao
        Dim keyIntegracao As String
        Dim oGerNumControl As New Comp.GerNumControl
        Dim mPedidosRecebimento As New Repositorio.PedidosRecebimento
        Dim mParcelas As New Repositorio.Parcelas
        ' Static keeps one Random for this instance across calls, so repeated calls draw different
        ' delays instead of each new Random seeding from nearly the same clock value.
        Static Rnd As New Random
        Try
            resultado.Sucesso = False
            ' Waits a random 100 to 999 milliseconds (the upper bound of Next is exclusive) before
            ' the duplicate check, so calls arriving together read the order table at staggered
            ' moments.
            Threading.Thread.Sleep(Rnd.Next(100, 1000))
            For Each item As DTOs.DTODadosParcelaPedido In dadosPedidoProdutoNTK.Parcelas
                ' The lookup orders by NumPedido_pr descending, so the current row is the newest
                ' order for this installment and only its status is checked. An older open row
                ' behind a newer closed one does not block a new order.
                mPedidosRecebimento = BuscarPedidosDeRecebimentoChaveParcela(item.Empresa, item.Obra, item.NumeroDaVenda, item.NumeroDaParcela, item.NumeroDaParcelaGeral, item.TipoDaParcela)
                If Not mPedidosRecebimento.DefaultView.EOF AndAlso mPedidosRecebimento.DefaultView.Fields("Status_pr").Value = 0 Then
                    resultado.Sucesso = False
                    ' The installment type is loaded only to put its description into the refusal
                    ' message.
                    mParcelas.LoadByPrimaryKey(item.TipoDaParcela)
                    resultado.Mensagem = "Não é possível gerar o pedido de recebimento junto a NTK, porque já foi gerado o pedido: " & mPedidosRecebimento.DefaultView.Fields("NumPedido_pr").Value & "  para parcela: " & item.NumeroDaParcela & "-" & item.NumeroDaParcelaGeral & "-" & mParcelas.Descricao_par & "!"
                    Return resultado
                End If
            Next
            dadosparcela.pessoaVendedorId = ""
            ' Each remote order gets a fresh reference from the NSUREFCARTAO control sequence;
            ' BaixarRecebimentoPedido draws the references of its card lines from the same
            ' sequence.
            dadosparcela.referencia = oGerNumControl.GeraNumControl("NSUREFCARTAO", 0)
            dadosparcela.ValorTotalPedido = dadosPedidoProdutoNTK.ValorTotal
            ' The order carries a single product line whose value is the whole ValorTotal,
            ' whatever the number of installments behind it.
            dadosparcela.produtosPedido = New List(Of DTOs.Cartao.ProdutosPedido) From {New DTOs.Cartao.ProdutosPedido(dadosPedidoProdutoNTK.Produto, dadosPedidoProdutoNTK.ValorTotal, "1")}


            ' Choose is 1-based, so Adiquirente is shifted by one: code 0 selects the first name
            ' and code 3 the fourth. A code below 0 or above 14 makes Choose return Nothing, and
            ' that Nothing becomes the method name of the payment form below.
            Dim metodoPagamento = Choose(dadosPedidoProdutoNTK.Adiquirente + 1, "Rede", "Bin", "C6Pay", "Cielo", "CredSystem", "Getnet", "Global Payments", "Libercad", "Mercado Pago", "PagSeguro", "PicPay", "RV", "SafraPay", "Stone", "Vero")

            ' A single payment form is sent, combining the requested form, the maximum and fixed
            ' installment counts and the financing type from the request.
            dadosparcela.pedidoFormasPagamento = New List(Of DTOs.Cartao.PedidoFormasPagamento) From {
                New DTOs.Cartao.PedidoFormasPagamento(New DTOs.Cartao.FormaPagamentoPedido(dadosPedidoProdutoNTK.FormaPgto), dadosPedidoProdutoNTK.QtdMaxParcela, metodoPagamento, dadosPedidoProdutoNTK.quantidadeFixaParcelas, dadosPedidoProdutoNTK.tipoFinanciamento)
            }

            ' The integration token is chosen by company, project, acquirer code and
            ' establishment, so the order is created under that establishment's token.
            keyIntegracao = oGerMeioPagamento.BuscaTokenIntegracao(dadosPedidoProdutoNTK.Empresa, dadosPedidoProdutoNTK.Obra, dadosPedidoProdutoNTK.Adiquirente, dadosPedidoProdutoNTK.Estabelecimento)

            resultado = intNTK.EfetuarPedidoDeRecebimento(dadosparcela, keyIntegracao, dadosPedidoProdutoNTK, numPedido)
            ' Any message from the integration is returned unchanged, whatever Sucesso says. The
            ' success text is built only when the service returned no message and flagged success.
            If resultado.Mensagem <> "" Then
                Return resultado
            End If
            If resultado.Sucesso Then
                resultado.Mensagem = "Pedido " & numPedido & " registrado com sucesso!"
            End If
            Return resultado
        Catch ex As Exception
            ' Throw rethrows with the original stack trace and adds nothing else; the same catch
            ' shape recurs in most methods below.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts one PedidosRecebimento row per installment. Each row carries the remote order id and
    ''' reference from intencaoPedido.Pedido together with the order-wide settings from the request.
    ''' The same Info object is refilled on each pass, and every field is assigned again before each
    ''' Insert.
    ''' </summary>
    Public Sub GravarPedidoPgtoProduto(dadosPedidoProdutoNTK As DTOs.DTOPedidoProdutoNTK, intencaoPedido As DTOs.Cartao.IntencaoPedido)
        Dim mPedidosRecebimentoInfo As New Repositorio.PedidosRecebimentoInfo
        Dim mPedidosRecebimento As New Repositorio.PedidosRecebimento
        Try
            For Each item As DTOs.DTODadosParcelaPedido In dadosPedidoProdutoNTK.Parcelas
                mPedidosRecebimentoInfo.Empresa_pr = item.Empresa
                mPedidosRecebimentoInfo.Obra_pr = item.Obra
                mPedidosRecebimentoInfo.NumVend_pr = item.NumeroDaVenda
                mPedidosRecebimentoInfo.NumParc_pr = item.NumeroDaParcela
                mPedidosRecebimentoInfo.Tipo_pr = item.TipoDaParcela
                mPedidosRecebimentoInfo.NumParcGer_pr = item.NumeroDaParcelaGeral
                mPedidosRecebimentoInfo.DataCalculo_pr = item.DataCalculo
                mPedidosRecebimentoInfo.ValorReajustado_pr = item.ValorReajustado
                mPedidosRecebimentoInfo.DataVenc_pr = item.DataVencimento
                ' NumPedido_pr holds the remote order id. The status updates done by the query and
                ' cancel paths match rows on this column together with company and project.
                mPedidosRecebimentoInfo.NumPedido_pr = intencaoPedido.Pedido.Id
                ' Status 0 marks the row as open; the duplicate checks, the posting of receipts
                ' and the open-value query all filter on it.
                mPedidosRecebimentoInfo.Status_pr = 0
                mPedidosRecebimentoInfo.NumProduto_pr = dadosPedidoProdutoNTK.Produto
                mPedidosRecebimentoInfo.Referencia_pr = intencaoPedido.Pedido.Referencia
                mPedidosRecebimentoInfo.Modalidade_pr = dadosPedidoProdutoNTK.Modalidade
                ' The stored maximum installment count is the fixed count from the request, not
                ' QtdMaxParcela.
                mPedidosRecebimentoInfo.MaxParcelamento_pr = dadosPedidoProdutoNTK.quantidadeFixaParcelas
                mPedidosRecebimentoInfo.Adquirente_pr = dadosPedidoProdutoNTK.Adiquirente
                ' DataCad_pr is the column BuscarPedidosDeRecebimento filters by period.
                mPedidosRecebimentoInfo.DataCad_pr = Date.Today
                mPedidosRecebimentoInfo.UsrCad_pr = dadosPedidoProdutoNTK.Usuario
                mPedidosRecebimentoInfo.NumEst_pr = dadosPedidoProdutoNTK.CodEstabecimento
                ' Both discounts are stored together, and ConsultarValorEmAbertoDoPedido subtracts
                ' this sum from ValorReajustado_pr. An installment of 500 with discounts 20 and 5
                ' stores 25 and counts as 475 open.
                mPedidosRecebimentoInfo.ValorDesc_pr = item.ValorDesconto + item.ValorDescontoAntecipacao
                ' Any nonzero ParteParcela becomes True, whereas ValidarValoresParcelasPedido
                ' applies its partial-order rules only when ParteParcela equals 1.
                mPedidosRecebimentoInfo.PartePac_pr = dadosPedidoProdutoNTK.ParteParcela <> 0
                mPedidosRecebimentoInfo.Antecipacao_pr = dadosPedidoProdutoNTK.Antecipacao
                ' Origem_pr separates sale rows from proposal rows. BuscarPedidosDeRecebimento
                ' joins on it (0 for sales, 1 for proposals in its derived tables), and
                ' PreencherDadosRecebimento reads it to choose the receipt origin.
                mPedidosRecebimentoInfo.Origem_pr = CInt(dadosPedidoProdutoNTK.OrigemPedido)
                mPedidosRecebimentoInfo.ValorTot_pr = dadosPedidoProdutoNTK.ValorTotal
                mPedidosRecebimento.Insert(mPedidosRecebimentoInfo)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the local rows of one order from the remote status. Status ids 5 and 10 post
    ''' receipts through BaixarRecebimentoPedido, and 15 marks every row of the order cancelled with
    ''' status 3. Any other id returns the result object untouched, with no message set. The
    ''' establishment code comes from the stored order, so an order number alone is enough to find
    ''' the acquirer and the token to query with.
    ''' </summary>
    Public Function ConsultaStatusPedidoRecebimento(numPedido As String, empresa As Integer, obra As String, login As String) As Comp.ResultadoExecucao
        Dim keyIntegracao As String
        Dim intNTK As New GerIntegraCartaoNTK
        Dim oGerMeioPagamento As New Comp.GerMeioPagamento
        Dim resultado As New Comp.ResultadoExecucao
        Dim intencaoPedido As New DTOs.Cartao.IntencaoPedido
        Dim mPedidosRecebimento As New Repositorio.PedidosRecebimento
        Dim qrySQL As New Text.StringBuilder
        Dim dataCancelamento As Date
        Dim codEstabelecimento As String
        Dim mensagem As String = String.Empty
        Dim rs As Recordset = New Recordset()
        Dim oGerMeioPgto As Comp.GerMeioPagamento = New Comp.GerMeioPagamento
        Try
            codEstabelecimento = oGerMeioPagamento.BuscarCodEstabelecimentoDoPedido(numPedido)

            rs = oGerMeioPgto.BuscarEstabelecimento(empresa, obra, codEstabelecimento)
            ' When the establishment is not found for this company and project, the acquirer code
            ' stays "0" and the token lookup runs with that code.
            Dim NumAdq_est As String = "0"
            If Not rs.EOF Then
                NumAdq_est = rs.Fields("NumAdq_est").Value.ToString
            End If
            keyIntegracao = oGerMeioPagamento.BuscaTokenIntegracao(empresa, obra, NumAdq_est, codEstabelecimento)


            ' The integration reports failures through mensagem, passed by reference; any text
            ' there ends the method before the order is inspected.
            intencaoPedido = intNTK.ConsultarPedidoDeRecebimento(keyIntegracao, numPedido, mensagem)
            If Not String.IsNullOrEmpty(mensagem) Then
                resultado.Sucesso = False
                resultado.Mensagem = mensagem
                Return resultado
            End If
            ' BaixarRecebimentoPedido judges success by whether mensagem is still empty when it
            ' finishes, so the variable has to be empty when passed in.
            mensagem = String.Empty

            If IsNothing(intencaoPedido.Pedido) Then
                resultado.Sucesso = False
                resultado.Mensagem = "Pedido " & numPedido & " não encontrado!"
                Return resultado
            ElseIf intencaoPedido.Pedido.PedidoStatus.Id = 5 OrElse intencaoPedido.Pedido.PedidoStatus.Id = 10 Then

                resultado.Sucesso = True

                ' Posting runs before the empty-intention check below, so when there are no sale
                ' intentions that check's message replaces whatever posting reported.
                If Not BaixarRecebimentoPedido(login, empresa, codEstabelecimento, mensagem, obra, intencaoPedido.Pedido, keyIntegracao) Then
                    resultado.Sucesso = False
                    resultado.Mensagem = mensagem
                End If
                If intencaoPedido.Pedido.IntencoesVenda.Length = 0 Then
                    resultado.Sucesso = False
                    resultado.Mensagem = "Pedido " & numPedido & " não possui intenção(ões) de venda!"
                End If

                If Not resultado.Sucesso Then
                    Return resultado
                End If

                resultado.Mensagem = "Pedido " & numPedido & " atualizado com sucesso!"
                Return resultado
            ElseIf intencaoPedido.Pedido.PedidoStatus.Id = 15 Then
                ' The cancellation date comes from the intention's Data text, parsed with the
                ' current culture, and is then written as MM/dd/yyyy inside the quoted literal.
                dataCancelamento = Date.Parse(intencaoPedido.Data)

                ' Builds the same statement that RetornaSqlCancelarPedidoRecebiento builds for the
                ' Pedido origin (status 3), but with the date taken from the remote intention.
                ' Single quotes in login and obra are doubled. numPedido is parsed as an invariant
                ' Long, so a non-numeric number raises FormatException before any SQL runs.
                With qrySQL
                    .Append(" UPDATE " & mPedidosRecebimento.QuerySource & " SET ")
                    .Append("Status_pr" & " = " & 3 & ", ")
                    .Append("DataCancel_pr" & " = '" & (Format(dataCancelamento, "MM/dd/yyyy")).ToString & "', ")
                    .Append("UsrCancel_pr" & " = '" & Replace(login, "'", "''") & "' ")
                    .Append(" WHERE ")
                    .Append("NumPedido_pr" & " = " & Long.Parse(numPedido, Globalization.CultureInfo.InvariantCulture) & " ")
                    .Append(" AND ")
                    .Append("Empresa_pr" & " = " & empresa & " ")
                    .Append(" AND ")
                    .Append("Obra_pr" & " = '" & Replace(obra, "'", "''") & "' ")
                End With
                ' The UPDATE touches every row of the order for this company and project, whatever
                ' its current status.
                mPedidosRecebimento.ExecuteSql(qrySQL.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
                resultado.Sucesso = True
                resultado.Mensagem = "Pedido " & numPedido & " atualizado com sucesso!"
                Return resultado
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Cancels the remote order first. The local rows are updated only when the service reports
    ''' success, with the status chosen by origemCancelamento. It returns its own result object: on
    ''' success it carries no message, and on failure it carries the service's message appended to
    ''' an initially empty text.
    ''' </summary>
    Public Function CancelarPedidoRecebimento(numPedido As String, empresa As Integer, obra As String, login As String, origemCancelamento As Enumeradores.EnumeradoresVenda.OrigemCancelamentoPedido) As Comp.ResultadoExecucao
        Dim keyIntegracao As String
        Dim intNTK As New GerIntegraCartaoNTK
        Dim oGerMeioPagamento As New Comp.GerMeioPagamento
        Dim resultado As New Comp.ResultadoExecucao
        Dim mEstabelecimento As New Repositorio.Estabelecimentos
        Dim mPedidosRecebimento As New Repositorio.PedidosRecebimento
        Dim sqlCancelarPedido As String
        Dim MensagemRetorno As String
        Dim executarUpdate As New Comp.ResultadoExecucao
        ' DataCancelamento starts at Date.MinValue and is the value written to DataCancel_pr, so
        ' any other date can only come from the CancelarPedidoDeRecebimento call.
        Dim DataCancelamento As Date = Date.MinValue
        Dim codEstabelecimento As String
        Dim rs As Recordset = New Recordset()
        Dim oGerMeioPgto As Comp.GerMeioPagamento = New Comp.GerMeioPagamento
        Try
            codEstabelecimento = oGerMeioPagamento.BuscarCodEstabelecimentoDoPedido(numPedido)

            rs = oGerMeioPgto.BuscarEstabelecimento(empresa, obra, codEstabelecimento)
            Dim NumAdq_est As String = "0"
            If Not rs.EOF Then
                NumAdq_est = rs.Fields("NumAdq_est").Value.ToString
            End If
            keyIntegracao = oGerMeioPagamento.BuscaTokenIntegracao(empresa, obra, NumAdq_est, codEstabelecimento)

            resultado = intNTK.CancelarPedidoDeRecebimento(keyIntegracao, numPedido, DataCancelamento)

            If resultado.Sucesso Then
                executarUpdate.Sucesso = True
                ' If this update throws, the remote cancellation has already been made, and the
                ' exception propagates to the caller.
                sqlCancelarPedido = RetornaSqlCancelarPedidoRecebiento(numPedido, empresa, obra, login, DataCancelamento, origemCancelamento)
                mPedidosRecebimento.ExecuteSql(sqlCancelarPedido.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
            Else
                executarUpdate.Sucesso = False
                executarUpdate.Mensagem += resultado.Mensagem
            End If

            Return executarUpdate
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the UPDATE that marks every row of an order cancelled, mapping the origin to a
    ''' status: Pedido 3, RecebimentoDaParcela 4, Renegociacao 5, ExclusaoDeVenda 6, CessaoDireito
    ''' 7, ExclusaoDaParcela 8. Text values are quoted with single quotes doubled. The order number
    ''' goes through Long.Parse, so only a formatted Long reaches the statement for it.
    ''' </summary>
    Function RetornaSqlCancelarPedidoRecebiento(numPedido As String, empresa As Integer, obra As String, login As String, dataCancelamento As Date, origemCancelamento As Enumeradores.EnumeradoresVenda.OrigemCancelamentoPedido) As String
        Dim qrySQL As New Text.StringBuilder
        Dim mPedidosRecebimento As New Repositorio.PedidosRecebimento
        Try
            With qrySQL
                .Append(" UPDATE " & mPedidosRecebimento.QuerySource & " SET ")
                ' An origin outside these six cases appends no Status_pr assignment, and the
                ' statement then sets only the cancellation date and user.
                Select Case origemCancelamento
                    Case Enumeradores.EnumeradoresVenda.OrigemCancelamentoPedido.Pedido
                        .Append("Status_pr" & " = " & 3 & ", ")
                    Case Enumeradores.EnumeradoresVenda.OrigemCancelamentoPedido.RecebimentoDaParcela
                        .Append("Status_pr" & " = " & 4 & ", ")
                    Case Enumeradores.EnumeradoresVenda.OrigemCancelamentoPedido.Renegociacao
                        .Append("Status_pr" & " = " & 5 & ", ")
                    Case Enumeradores.EnumeradoresVenda.OrigemCancelamentoPedido.ExclusaoDeVenda
                        .Append("Status_pr" & " = " & 6 & ", ")
                    Case Enumeradores.EnumeradoresVenda.OrigemCancelamentoPedido.CessaoDireito
                        .Append("Status_pr" & " = " & 7 & ", ")
                    Case Enumeradores.EnumeradoresVenda.OrigemCancelamentoPedido.ExclusaoDaParcela
                        .Append("Status_pr" & " = " & 8 & ", ")
                End Select
                ' The date is written month first inside a quoted literal; Date.MinValue comes out
                ' as 01/01/0001.
                .Append("DataCancel_pr" & " = '" & (Format(dataCancelamento, "MM/dd/yyyy")).ToString & "', ")
                .Append("UsrCancel_pr" & " = '" & Replace(login, "'", "''") & "' ")
                .Append(" WHERE ")
                .Append("NumPedido_pr" & " = " & Long.Parse(numPedido, Globalization.CultureInfo.InvariantCulture) & " ")
                .Append(" AND ")
                .Append("Empresa_pr" & " = " & empresa & " ")
                .Append(" AND ")
                .Append("Obra_pr" & " = '" & Replace(obra, "'", "''") & "' ")
            End With
            Return qrySQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Resolves the establishment and token the same way as the status query, but returns the
    ''' remote intention as is, with any error text in mensagemRetorno, and changes nothing locally.
    ''' </summary>
    Public Function ConsultarPedidoRecebimento(numPedido As String, empresa As Integer, obra As String, login As String, ByRef mensagemRetorno As String) As DTOs.Cartao.IntencaoPedido
        Dim keyIntegracao As String
        Dim intNTK As New GerIntegraCartaoNTK
        Dim oGerMeioPagamento As New Comp.GerMeioPagamento
        Dim resultado As New Comp.ResultadoExecucao
        Dim intencaoPedido As New DTOs.Cartao.IntencaoPedido
        Dim mEstabelecimento As New Repositorio.Estabelecimentos
        Dim mPedidosRecebimento As New Repositorio.PedidosRecebimento
        Dim qrySQL As New Text.StringBuilder
        Dim intencaoVenda As New DTOs.Cartao.IntencaoVenda
        Dim status As New DTOs.Cartao.IntencaoVendaStatus
        Dim codEstabelecimento As String
        Dim rs As Recordset = New Recordset()
        Dim oGerMeioPgto As Comp.GerMeioPagamento = New Comp.GerMeioPagamento
        Try
            codEstabelecimento = oGerMeioPagamento.BuscarCodEstabelecimentoDoPedido(numPedido)

            rs = oGerMeioPgto.BuscarEstabelecimento(empresa, obra, codEstabelecimento)
            Dim NumAdq_est As String = "0"
            If Not rs.EOF Then
                NumAdq_est = rs.Fields("NumAdq_est").Value.ToString
            End If
            keyIntegracao = oGerMeioPagamento.BuscaTokenIntegracao(empresa, obra, NumAdq_est, codEstabelecimento)

            intencaoPedido = intNTK.ConsultarPedidoDeRecebimento(keyIntegracao, numPedido, mensagemRetorno)
            Return intencaoPedido
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Posts receipts for an order in two phases. First, each sale intention with status 10 is
    ''' fetched in full and split into card lines, one per installment, while its date and final
    ''' value go into dataRec. Then the card lines are grouped by receipt date. For each date the
    ''' open rows are reloaded, a receipt is filled by PreencherDadosRecebimento and posted through
    ''' RealizarRecebimentoAvulso. Returns True only when mensagem is still empty at the end.
    ''' </summary>
    Private Function BaixarRecebimentoPedido(login As String, empresa As Integer, codEstabelecimento As String, ByRef mensagem As String, obra As String, pedido As DTOs.Cartao.Pedido, strKeyIntegracao As String) As Boolean
        Dim gerMeioPagamento As Comp.GerMeioPagamento = New Comp.GerMeioPagamento
        Dim resultado As Comp.ResultadoExecucao = New Comp.ResultadoExecucao
        Dim dadosParcela As DTOs.Recebimento.DTOCartao = New DTOs.Recebimento.DTOCartao
        Dim i As Integer
        Dim terminal As Long
        Dim ValorTotal As Double
        Dim Valor As Double
        Dim intNTK As GerIntegraCartaoNTK = New GerIntegraCartaoNTK
        Dim IntegraNinh As GerRecebimento = New GerRecebimento()
        Dim recebimento As DTOs.Recebimento.DTORecebimentoSimplificado
        Dim parcelasRecebimento As DTOs.Recebimento.DTOFormaPagamento = New DTOs.Recebimento.DTOFormaPagamento
        Dim pedidosrecebimento As Repositorio.PedidosRecebimento
        Dim h As Integer
        Dim oGerNumControl As New Comp.GerNumControl
        Dim numRef As Long
        Dim ValorEmAberto As Double
        Dim ValorArray As Integer
        Dim vendasInt As DTOs.Cartao.IntencaoVenda = New DTOs.Cartao.IntencaoVenda
        Dim vendasIntPedido As DTOs.Cartao.IntencaoVendaPedido
        Dim oRecebimento As GerRecebimento = New GerRecebimento
        Dim ValorRef As Double = 0.0
        Dim dataPedido As DTOs.Recebimento.DTOFormaPagamento
        ' dataRec starts empty and grows by two slots per processed intention, holding the date
        ' and then the value. Two intentions on date d worth 100 and 50 leave it as d, 100, d, 50.
        Dim dataRec(-1) As String
        Try
            For ValorArray = 0 To pedido.IntencoesVenda.Count - 1
                vendasIntPedido = pedido.IntencoesVenda(ValorArray)

                ' Only intentions with status id 10 are turned into card lines; all others are
                ' ignored.
                Select Case vendasIntPedido.IntencaoVendaStatus.Id
                    Case 10
                        vendasInt = intNTK.ConsultarIntencaoVendaPorId(vendasIntPedido.Id, strKeyIntegracao)
                        ' Only the first external payment is read. If its NSU is already recorded
                        ' in a sale or proposal, the whole intention is skipped, adding neither
                        ' card lines nor a dataRec entry.
                        If oRecebimento.VerificarNSURepetidoEmVendaEProposta(vendasInt.PagamentosExternos(0).NsuTid) Then
                            Continue For
                        End If

                        ' A terminal missing from the establishment's configuration stops the
                        ' whole posting with a message. Receipts are posted only after this loop,
                        ' so nothing has been posted for any date at that point.
                        Dim rsTerminal As Repositorio.TerminaisPgto = gerMeioPagamento.BuscarTerminaLPorCodigo(vendasInt.Terminal.Id, codEstabelecimento, 0)
                        If rsTerminal.RowCount = 0 Then
                            mensagem = "O terminal " & vendasInt.Terminal.Id & " não foi encontrado. Para configurar o terminal utilizado para recebimento acesse a tela Meios de pagamento com cartão."
                            Return False
                        Else
                            terminal = rsTerminal.DefaultView.Fields("Num_ter").Value
                        End If

                        ' One control-sequence reference per intention, shared by all its card
                        ' lines.
                        numRef = oGerNumControl.GeraNumControl("NSUREFCARTAO", 0)
                        For i = 1 To vendasInt.QuantidadeParcelas
                            dadosParcela = New DTOs.Recebimento.DTOCartao

                            With dadosParcela
                                .QuemRecebeu = login
                                ' Each line gets the final value, rounded to cents, divided evenly
                                ' and rounded again; 100.00 in 3 installments gives 33.33 per
                                ' line.
                                .Valor = Math.Round(Math.Round(vendasInt.ValorFinal, 2) / vendasInt.QuantidadeParcelas, 2)
                                'Se for a primeira parcela, valida se o rateio é exato e se estiver menor ou maior, inclui a diferença na parcela 1
                                If i = 1 Then
                                    ValorTotal = Math.Round(vendasInt.ValorFinal, 2) - (.Valor * vendasInt.QuantidadeParcelas)
                                    If ValorTotal <> 0 Then
                                        .Valor += ValorTotal
                                    End If
                                End If
                                .CodAutorizacao = vendasInt.PagamentosExternos(0).Autorizacao
                                ' The receipt date is the intention's Data as a short date string
                                ' in the current culture; the grouping and the dataRec match below
                                ' both compare these strings.
                                .DataRecebimento = Convert.ToDateTime(vendasInt.Data).ToShortDateString
                                .NSU = vendasInt.PagamentosExternos(0).NsuTid
                                .NumTerminal = terminal
                                .TotalParcelas = vendasInt.QuantidadeParcelas
                                .NumReferencia = numRef
                                ' The {PR} prefix is put in front of the acquirer's receipt text
                                ' on every card line.
                                .Comprovante = "{PR} - " & vendasInt.PagamentosExternos(0).ComprovanteAdquirente
                            End With

                            parcelasRecebimento.Cartao.Add(dadosParcela)
                        Next

                        ' UBound of the empty array is -1, so the first ReDim gives slots 0 and 1,
                        ' and each later one adds the next two.
                        ReDim Preserve dataRec(UBound(dataRec) + 2)
                        dataRec(UBound(dataRec) - 1) = Convert.ToDateTime(vendasInt.Data).ToShortDateString()
                        ' ValorFinal is stored as text in the String array and turned back into a
                        ' number by Double.Parse when the per-date total is summed.
                        dataRec(UBound(dataRec)) = vendasInt.ValorFinal
                End Select
            Next

            ' Produces one entry per distinct receipt date, with a count of its card lines; each
            ' entry drives one receipt below.
            Dim listaVenInt = From recebimentos In parcelasRecebimento.Cartao
                              Order By recebimentos.DataRecebimento
                              Group By Data = recebimentos.DataRecebimento
                              Into Count()

            ' datas is typed Object, so datas(i).Data and datas.Count are resolved by late binding
            ' at run time.
            Dim datas As Object = listaVenInt.ToList
            pedidosrecebimento = New Repositorio.PedidosRecebimento
            ' Open rows come back ordered by due date, so the current row is the earliest-due open
            ' installment and its values feed the receipt header. An order without open rows fails
            ' here, before anything is posted.
            pedidosrecebimento = BuscarParcelasEmAbertoPedidoRecebimento(pedido.Id, empresa, obra)
            'EM ABERTO
            If pedidosrecebimento.DefaultView.EOF Then
                mensagem = "O pedido " & pedido.Id & " não possui parcelas com status 0 - Em aberto."
                Return False
            End If
            For i = 0 To datas.Count - 1
                h = 1
                ValorRef = 0.0
                dataPedido = New DTOs.Recebimento.DTOFormaPagamento
                recebimento = New DTOs.Recebimento.DTORecebimentoSimplificado()
                'Valor total em aberto
                ValorEmAberto = ConsultarValorEmAbertoDoPedido(pedido.Id, empresa, obra)
                ' PreencherParcelasDoPedido leaves the open rows at EOF, so each later date loads
                ' them again.
                If i > 0 Then
                    pedidosrecebimento = BuscarParcelasEmAbertoPedidoRecebimento(pedido.Id, empresa, obra)
                End If
                ' Sums the final values of every intention whose date matches this group: entries
                ' d, 100, d, 50 give 150 for date d.
                For ValorArray = 0 To UBound(dataRec) Step 2
                    If dataRec(ValorArray) = Convert.ToDateTime(datas(i).Data).ToShortDateString Then
                        ValorRef = ValorRef + Double.Parse(dataRec(ValorArray + 1))
                    End If
                Next
                ' The card lines of this date are numbered 1, 2, 3 in list order and moved into
                ' the payment for this receipt.
                For Each item As DTOs.Recebimento.DTOCartao In parcelasRecebimento.Cartao
                    If datas(i).Data = item.DataRecebimento Then
                        item.NumControle = h
                        ' Modalidade is read from the current row of the open rows.
                        item.Modalidade = pedidosrecebimento.Modalidade_pr
                        h += 1
                        dataPedido.Cartao.Add(item)
                    End If
                Next

                ' The last date is flagged so that a partial receipt on it does not attach a new
                ' installment to the order. The order's status id is cast to IntencoesDePedido to
                ' choose the receipt type.
                PreencherDadosRecebimento(recebimento, login, empresa, obra, pedidosrecebimento, ValorRef, CType(pedido.PedidoStatus.Id, Enumeradores.EnumeradoresVenda.IntencoesDePedido), ValorEmAberto, pedido.Id, IIf(i = datas.Count - 1, True, False), datas(i).Data)
                resultado = IntegraNinh.RealizarRecebimentoAvulso(recebimento, dataPedido)
                If Not resultado.Sucesso Then
                    ' Failures are collected one per line, and the loop goes on with the next date
                    ' rather than stopping.
                    mensagem &= vbNewLine & resultado.Mensagem
                End If
            Next

            If String.IsNullOrEmpty(mensagem) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Fills the receipt header for one date and adds the order's open installments to it. The
    ''' receipt type and whether a new installment is linked to the order follow from the order
    ''' status, the open value and the last-date flag. For a non-open order with 475 open, receiving
    ''' 475 gives TotalParcelas with no link. Receiving 300 gives ParteParcelas, linked unless this
    ''' is the last date.
    ''' </summary>
    Private Sub PreencherDadosRecebimento(ByRef oReceb As DTOs.Recebimento.DTORecebimentoSimplificado, login As String, empresa As Integer, obra As String, pedidosRec As Repositorio.PedidosRecebimento, valorRecebido As Double, statusPedido As Enumeradores.EnumeradoresVenda.IntencoesDePedido, valorEmAberto As Double, numPedido As Integer, ehUltimoRegistro As Boolean, dataRec As String)
        Dim vincularNoPedido As Boolean
        Dim parcelas As List(Of DTOs.Recebimento.DTORecebimentoParcela) = New List(Of DTOs.Recebimento.DTORecebimentoParcela)
        Dim ningeRecebimento As GerRecebimento = New GerRecebimento()
        Try

            With oReceb
                .Empresa = empresa
                .UsuarioLogado = login
                'Se o pedido estiver aberto, TipoRecebimento recebe Parte Parcelas está aberto
                If statusPedido = Enumeradores.EnumeradoresVenda.IntencoesDePedido.Aberto Then
                    .TipoRecebimento = Enumeradores.EnumeradoresVenda.TipoRecebimento.ParteParcelas
                    .ValorLiquidoRecebido = valorRecebido
                    vincularNoPedido = True
                    'Se o pedido não estiver aberto, verificar se é recebimento total ou parcial único ou múltiplo(no caso do cartão de débito e crédito, sempre será múltiplo)
                Else
                    'Se o valor total em aberto for igual o valor recebido sendo que o pedido não esteja aberto, informa que é recebimento TOTAL da parcela
                    If valorEmAberto = valorRecebido Then
                        .TipoRecebimento = Enumeradores.EnumeradoresVenda.TipoRecebimento.TotalParcelas
                        vincularNoPedido = False
                    Else
                        'Se o valor total em aberto não for igual ao valor recebido sendo que o pedido não está aberto, verificar se é o último recebimento do pedido
                        .TipoRecebimento = Enumeradores.EnumeradoresVenda.TipoRecebimento.ParteParcelas
                        .ValorLiquidoRecebido = valorRecebido
                        'Se for o ultimo registro da pedido recebido, não associa a nova parcela no pedido(vai baixar apenas a parcela em aberto)
                        If ehUltimoRegistro Then
                            vincularNoPedido = False
                        Else
                            vincularNoPedido = True
                        End If
                    End If
                End If
                .DataRecebimento = dataRec
                ' These header values come from the current row, the earliest-due open
                ' installment, and must be read before the call below walks the rows to EOF.
                .DataCalculo = pedidosRec.DataCalculo_pr
                .Antecipacao = pedidosRec.Antecipacao_pr
                .ReceberResiduo = False
                ' Any origin other than Venda is treated as Proposta.
                .OrigemRecebimento = IIf(pedidosRec.Origem_pr = Enumeradores.EnumeradoresVenda.OrigemRecebimento.Venda, Enumeradores.EnumeradoresVenda.OrigemRecebimento.Venda, Enumeradores.EnumeradoresVenda.OrigemRecebimento.Proposta)
                .NumeroPedido = numPedido
                .VincularNovaParcelaNoPedido = vincularNoPedido

            End With
            ' PreencherParcelasDoPedido reads from the current row to EOF, which is why
            ' BaixarRecebimentoPedido reloads the rows for each later date.
            parcelas = PreencherParcelasDoPedido(pedidosRec)

            If oReceb.TipoRecebimento = Enumeradores.EnumeradoresVenda.TipoRecebimento.ParteParcelas Then
                'Ordenando a lista de parcelas para que as parcelas antigas sejam baixadas antes
                ningeRecebimento.OrdenaParcelasRecebimentoParcial(parcelas, oReceb.DataRecebimento)
            End If
            ' On the TotalParcelas branch ValorLiquidoRecebido is left unset, so there
            ' valorRecebido reaches the receipt only as this argument.
            ningeRecebimento.AdicionarParcelaNoRecebimento(parcelas, oReceb, valorRecebido)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Converts each row, from the current position to EOF, into an installment for the receipt and
    ''' leaves the recordset at EOF. A recordset already at EOF yields an empty list.
    ''' </summary>
    Private Function PreencherParcelasDoPedido(parcelasPedido As Repositorio.PedidosRecebimento) As List(Of DTOs.Recebimento.DTORecebimentoParcela)
        Dim pedidoRecebimentoParcelas As List(Of DTOs.Recebimento.DTORecebimentoParcela) = New List(Of DTOs.Recebimento.DTORecebimentoParcela)
        Dim pedidosParcela As DTOs.Recebimento.DTORecebimentoParcela
        Try
            Do While parcelasPedido.DefaultView.EOF = False
                pedidosParcela = New DTOs.Recebimento.DTORecebimentoParcela() With {.Obra = parcelasPedido.Obra_pr, .NumVenda = parcelasPedido.NumVend_pr, .NumParc = parcelasPedido.NumParc_pr,
                                                                                    .NumParcGer = parcelasPedido.NumParcGer_pr, .TipoParc = parcelasPedido.Tipo_pr, .ValorPrincipal = parcelasPedido.ValorReajustado_pr,
                                                                                    .ValorDescontoLanc = parcelasPedido.ValorDesc_pr, .DataVencimento = parcelasPedido.DataVenc_pr}
                pedidoRecebimentoParcelas.Add(pedidosParcela)
                parcelasPedido.DefaultView.MoveNext()
            Loop

            Return pedidoRecebimentoParcelas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Appends one simplified installment to oReceb.Parcelas, which must already hold a list.
    ''' </summary>
    Public Sub AdicionarParcelaRecebida(ByRef oReceb As DTOs.Recebimento.DTORecebimentoSimplificado, numParcela As Integer, numParcGer As Integer,
                                                          numContrato As Integer, obra As String, tipoParc As String, valorDesconto As Double)
        Dim vParcela As DTOs.Recebimento.DTORecebimentoParcelaSimplificada = New DTOs.Recebimento.DTORecebimentoParcelaSimplificada()
        Try
            vParcela.NumParc = numParcela
            vParcela.NumParcGer = numParcGer
            vParcela.NumeroContrato = numContrato
            vParcela.Obra = obra
            vParcela.TipoParc = tipoParc
            vParcela.ValorDesconto = valorDesconto

            oReceb.Parcelas.Add(vParcela)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Maps the sale-intention status codes 5, 6, 10, 15, 18, 19, 20 and 25 to Portuguese
    ''' descriptions; any other code yields an empty string.
    ''' </summary>
    Private Function FormataMsgNaoAprovacao(intCodIntencaoVenda As Integer) As String
        Dim strMensagem As String = ""
        Select Case intCodIntencaoVenda
            Case 5
                strMensagem = "Transação pendente de pagamento. Somente foi criada e não iniciou nenhum fluxo de pagamento ainda."
            Case 6
                strMensagem = "Transação que já iniciou um processo de pagamento."
            Case 10
                strMensagem = "Pagamento aprovado."
            Case 15
                strMensagem = "Se é solicitado o 'iniciar pagamento automático' e não for possível iniciá-lo, a transação fica com status de expirado após 15 segundos."
            Case 18
                strMensagem = "Solicitado o processo de cancelamento."
            Case 19
                strMensagem = "Sistema de pagamento recebeu a solicitação de cancelamento."
            Case 20
                strMensagem = "Cancelamento concluído."
            Case 25
                strMensagem = "Pagamento não aprovado pela adquirente ou banco emissor."
        End Select
        Return strMensagem
    End Function

    ''' <summary>
    ''' Checks installment values and discounts before an order is created, returning at the first
    ''' failure with the installment key in the message. The anticipation discount of each
    ''' installment is capped by the campaign in force, regular discounts go through the user's
    ''' approval limit, and partial orders (ParteParcela = 1) must cover the requested total.
    ''' dtoPedido is ByRef because any other order gets ValorTotal replaced by the net sum of its
    ''' installments.
    ''' </summary>
    Public Function ValidarValoresParcelasPedido(ByRef dtoPedido As DTOs.DTOPedidoProdutoNTK, usuarioLogado As String) As Comp.ResultadoExecucao
        Dim resultadoValidacao As New Comp.ResultadoExecucao
        Dim percDesconto As Double
        Dim valorPedido As Double = 0
        Dim gerCampDesc As New GerCampanhaDesconto
        Dim rsCampDesc As New Recordset
        Dim rotCalcPar As New CalculoParcelas.RotinasCalcParcela(Nothing)
        Dim dtoParcelaVda As New List(Of DTODadosParcelaVenda)
        Dim dataJuro As Date

        Dim qtNaoAntecipada As Integer = 0
        Dim qtDescQuit As Integer = 0
        'Valida campanhas de desconto
        Dim tiposParcelasDescontoAntecipacao As String = String.Empty

        Try
            resultadoValidacao.Sucesso = True

            Dim vListaParcelasPedido = dtoPedido.Parcelas

            ' The campaign is looked up only when some installment carries an anticipation
            ' discount of at least one cent. It is taken from the first installment's company,
            ' project, sale and calculation date.
            If vListaParcelasPedido.Where(Function(x) x.ValorDescontoAntecipacao >= 0.01).Count > 0 Then
                Dim rsCampanhaVenda As New Repositorio.CampanhaDesconto
                rsCampanhaVenda = gerCampDesc.RetornaCampanhasVigentes(dtoPedido.Empresa, dtoPedido.Obra, dtoPedido.Parcelas(0).DataCalculo)
                If Not rsCampanhaVenda.DefaultView.EOF Then
                    ' The campaign cap is loaded only when a campaign exists and
                    ' FiltrarCampanhaEncontradaPorVendas returns False for this sale; otherwise
                    ' rsCampDesc stays the Recordset it was created as.
                    If Not gerCampDesc.FiltrarCampanhaEncontradaPorVendas(rsCampanhaVenda, dtoPedido.Parcelas(0).Empresa, dtoPedido.Parcelas(0).Obra, dtoPedido.Parcelas(0).NumeroDaVenda) Then

                        tiposParcelasDescontoAntecipacao = gerCampDesc.BuscarListaDeTiposDeParcelasCampanha(rsCampanhaVenda.Num_cd)

                        For Each item As DTOs.DTODadosParcelaPedido In dtoPedido.Parcelas

                            ' Counts installments that are of a campaign type, not yet due at the
                            ' calculation date, and at least one 30-day step ahead. If Dias360
                            ' gives 44 days, 44 / 30 truncates to 1 and the installment counts; 29
                            ' days gives 0 and it does not.
                            If gerCampDesc.ConsiderarParcelaAntecipacao(tiposParcelasDescontoAntecipacao, item.TipoDaParcela) AndAlso CDate(item.DataCalculo) <= CDate(item.DataVencimento) AndAlso CInt(Int(Utilitarios.Funcoes.Dias360(item.DataCalculo, item.DataVencimento, 0) / 30)) > 0 Then
                                qtNaoAntecipada += 1
                            End If

                            If Not item.DesconsiderarNoDescQuitacao Then
                                qtDescQuit += 1
                            End If
                        Next

                        ' The same installment total is passed for both value arguments of the
                        ' campaign lookup.
                        Dim valorParcelas As Decimal = CDec(dtoPedido.Parcelas.Sum(Function(x) x.ValorReajustado))
                        rsCampDesc = gerCampDesc.BuscarCampanhaDescontoVigenteVenda(dtoPedido.Empresa, dtoPedido.Obra, dtoPedido.Parcelas(0).NumeroDaVenda, dtoPedido.Parcelas(0).DataCalculo, qtNaoAntecipada, qtDescQuit, valorParcelas, valorParcelas)
                    End If
                End If
            End If

            For Each item As DTOs.DTODadosParcelaPedido In dtoPedido.Parcelas
                'Valida a alçada
                If item.ValorDesconto > 0 Then
                    ' The regular and anticipation discounts together must stay below the
                    ' installment value: on an installment of 100, discounts of 90 and 10 are
                    ' refused, while 90 and 9 pass.
                    If item.ValorReajustado <= item.ValorDesconto + item.ValorDescontoAntecipacao Then
                        resultadoValidacao.Mensagem = "[" & item.Empresa & "]-[" & item.Obra & "]-[" & item.NumeroDaVenda & "]-[" & item.NumeroDaParcela & "]-[" & item.NumeroDaParcelaGeral & "]-[" & item.TipoDaParcela & "] O valor do desconto não pode ser maior ou igual ao valor da parcela."
                        resultadoValidacao.Sucesso = False
                        Return resultadoValidacao
                    End If
                    ' Only the regular discount counts toward the approval limit: 15 on an
                    ' installment of 300 is 5 percent.
                    percDesconto = (item.ValorDesconto / item.ValorReajustado) * 100

                    Dim resultadoAlcada As New Comp.ResultadoExecucao

                    Using alcada As New Comp.GerAlcada()
                        ' A failing approval-limit result is returned as is, so its message is the
                        ' one the caller sees.
                        resultadoAlcada = alcada.ValidaAlcadaUsuario(dtoPedido.Empresa, dtoPedido.Obra, String.Empty, String.Empty, percDesconto, usuarioLogado, Comp.GerAlcada.EnumTipoAlcada.DescontoEmRecebimentoDeParcelas, 0)
                    End Using
                    If Not resultadoAlcada.Sucesso Then
                        Return resultadoAlcada
                    End If
                End If
                'Verifica se o valor do desconto de antecipação é maior que o máximo permitido
                If item.ValorDescontoAntecipacao >= 0.01 Then

                    Dim descontoCalculado As Double = 0
                    dataJuro = item.DataVencimento
                    ' When rsCampDesc has no current row, descontoCalculado stays 0, so any
                    ' anticipation discount of one cent or more is refused below.
                    If Not rsCampDesc.EOF Then
                        ' When the campaign has the HabiteSe flag and the installment's interest
                        ' date is earlier than its due date, the discount period ends at the
                        ' calculation date instead of the due date.
                        If CBool(rsCampDesc.Fields("HabiteSe").Value) = True AndAlso CDate(item.DataJuro) < dataJuro Then
                            dataJuro = item.DataCalculo
                        End If
                        descontoCalculado = rotCalcPar.CalcularTxDesconto(rsCampDesc.Fields("Tipo").Value, item.DataCalculo, dataJuro, CDbl(rsCampDesc.Fields("Porcentagem").Value))
                        ' The campaign rate is applied as a percentage of the adjusted value and
                        ' rounded to cents: a rate of 2.5 on 1000 allows 25.00.
                        descontoCalculado = Comp.MetodosGerais.ArredN((item.ValorReajustado * (descontoCalculado / 100)), 2)

                        'Verifica se a parcela é uma parcela a ser considerada para o desconto de antecipação
                        If Not gerCampDesc.ConsiderarParcelaAntecipacao(tiposParcelasDescontoAntecipacao, item.TipoDaParcela) Then
                            ' An installment whose type is outside the campaign gets a cap of 0,
                            ' so any anticipation discount on it is refused.
                            descontoCalculado = 0
                        End If

                    End If
                    If item.ValorDescontoAntecipacao > descontoCalculado Then
                        resultadoValidacao.Mensagem = "[" & item.Empresa & "]-[" & item.Obra & "]-[" & item.NumeroDaVenda & "]-[" & item.NumeroDaParcela & "]-[" & item.NumeroDaParcelaGeral & "]-[" & item.TipoDaParcela & "] Não é permitido inserir um valor de desconto antecipação maior que o máximo permitido que é:  " & descontoCalculado & "."
                        resultadoValidacao.Sucesso = False
                        Return resultadoValidacao
                    End If

                End If

                ' This check runs before the current installment is added, so only the earlier
                ' ones count. With ValorTotal 300 and net values 200 and 150, the second pass sees
                ' 200 and passes; a first installment of net 300 makes the second pass fail.
                If dtoPedido.ParteParcela = 1 AndAlso valorPedido >= dtoPedido.ValorTotal Then
                    resultadoValidacao.Sucesso = False
                    resultadoValidacao.Mensagem = "O somatório das parcelas [" & valorPedido & "] ultrapassa o valor líquido informado [" & dtoPedido.ValorTotal & "]."
                    Return resultadoValidacao
                End If

                valorPedido += item.ValorReajustado - item.ValorDesconto - item.ValorDescontoAntecipacao
            Next

            ' A partial order needs the net installments to reach at least ValorTotal, as 350
            ' against 300 in the example above. Any other order simply takes the net sum as its
            ' total.
            If dtoPedido.ParteParcela = 1 Then
                If valorPedido >= dtoPedido.ValorTotal Then

                Else
                    resultadoValidacao.Sucesso = False
                    resultadoValidacao.Mensagem = "O valor total das parcelas [" & valorPedido & "] deve ser maior que o valor líquido informado [" & dtoPedido.ValorTotal & "]."
                    Return resultadoValidacao
                End If
            Else
                dtoPedido.ValorTotal = valorPedido
            End If

            ' For modality 2 each installment of the total must be at least one cent: 0.05 over 10
            ' installments gives 0.005 and is refused.
            If dtoPedido.Modalidade = 2 AndAlso (Double.Parse(dtoPedido.ValorTotal) / dtoPedido.QtdMaxParcela) < 0.01 Then
                resultadoValidacao.Sucesso = False
                resultadoValidacao.Mensagem = "Não é possível dividir o valor já que está gerando parcelas menores que R$ 0,01."
                Return resultadoValidacao
            End If

            Return resultadoValidacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Refreshes the adjusted value, due date and interest date of each requested installment from
    ''' the sale's or proposal's adjusted parcels at the calculation date. For sales it also
    ''' refreshes DesconsiderarNoDescQuitacao. ValidarValoresParcelasPedido then checks discounts
    ''' against these current values.
    ''' </summary>
    Public Sub RetornarParcelasPedidosReajustadas(ByRef dtoPedido As DTOs.DTOPedidoProdutoNTK)
        Dim clausula As String = String.Empty
        Dim gerVenda As New GerVenda
        Dim dtResultado As DataTable
        Dim numVenda As Integer
        Dim dtVenReaj As Date

        Try
            ' Builds " AND ((...) OR (...))" with one parenthesised key per installment, using the
            ' _prc column names for sales and the _ppar ones for proposals. Removing the last
            ' three characters drops the trailing " OR" before the closing parenthesis is added.
            clausula = " AND ("
            For Each item In dtoPedido.Parcelas
                If dtoPedido.OrigemPedido = Enumeradores.EnumeradoresVenda.OrigemRecebimento.Venda Then
                    clausula &= " (NumParc_prc = " & item.NumeroDaParcela & " AND NumParcGer_prc = " & item.NumeroDaParcelaGeral & " AND  Tipo_prc = '" & Replace(item.TipoDaParcela, "'", "''") & "') OR"
                Else
                    clausula &= " (NumParc_ppar = " & item.NumeroDaParcela & " AND NumParcGer_ppar = " & item.NumeroDaParcelaGeral & " AND Tipo_pPar = '" & Replace(item.TipoDaParcela, "'", "''") & "') OR"
                End If

                ' The sale number and calculation date are taken from the last installment, so all
                ' installments are expected to belong to one sale with one calculation date.
                numVenda = item.NumeroDaVenda
                dtVenReaj = item.DataCalculo
            Next
            clausula = clausula.Remove(clausula.Length - 3)
            clausula &= ")"

            If dtoPedido.OrigemPedido = Enumeradores.EnumeradoresVenda.OrigemRecebimento.Venda Then
                dtResultado = gerVenda.RetornarParcelasReajustadasVenda(dtoPedido.Empresa, dtoPedido.Obra, numVenda, False, False, False, True, dtVenReaj, dtVenReaj, False, clausula, False, Date.MinValue, False, String.Empty, False, "ContasReceber.ComoParc_Prc, ContasReceber.DtJurParc_Prc, ContasReceber.Data_Prc")
            Else
                dtResultado = gerVenda.RetornarParcelasReajustadasProposta(dtoPedido.Empresa, dtoPedido.Obra, numVenda, clausula, dtVenReaj, dtVenReaj, False)
            End If

            ' Rows are matched on the _Prc column names for both origins. A requested installment
            ' without a matching row keeps its previous values.
            For Each linha As DataRow In dtResultado.Rows
                For Each item In dtoPedido.Parcelas
                    If linha("NumParc_Prc") = item.NumeroDaParcela AndAlso linha("NumParcGer_Prc") = item.NumeroDaParcelaGeral AndAlso linha("Tipo_Prc") = item.TipoDaParcela Then
                        item.ValorReajustado = linha("ValorReaj")
                        item.DataVencimento = linha("Data_Prc")
                        If dtoPedido.OrigemPedido = Enumeradores.EnumeradoresVenda.OrigemRecebimento.Venda Then
                            item.DesconsiderarNoDescQuitacao = linha("DesconsiderarNoDescQuitacao_par")
                        End If
                        item.DataJuro = linha("DtJurParc_prc")
                    End If
                Next
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checks the request against stored data before any remote call, returning at the first
    ''' failure. It covers the establishment and its product, the modality and installment count
    ''' against the project, and the partial-order limits. Proposals also need the right status and
    ''' owner. Each installment must exist, proposal installments must share one prorrogation date,
    ''' and no installment may have an open order or appear twice. Sales also pass
    ''' ValidarOcorrencia.
    ''' </summary>
    Public Function ValidarPedidoDeRecebimento(dtoPedido As DTOs.DTOPedidoProdutoNTK) As Comp.ResultadoExecucao
        Dim resultadoValidacao As New Comp.ResultadoExecucao
        Dim rsEstabelecimento As New Recordset
        Dim gerMeioPagamento As New Comp.GerMeioPagamento
        Dim gerPropostas As New Comp.GerPropostaVenda
        Dim mObra As New Repositorio.Obras
        Dim gerObra As New Comp.GerObras
        Dim anteriorVencimento As String = String.Empty
        Dim dataJurSeg As Date
        Dim parcelasNtk As List(Of String)
        Dim mPropostaParcela As New Repositorio.PropostaParcela

        Try
            resultadoValidacao.Sucesso = True

            rsEstabelecimento = gerMeioPagamento.BuscarEstabelecimento(dtoPedido.Empresa, dtoPedido.Obra, dtoPedido.Estabelecimento)
            If rsEstabelecimento.EOF Then
                resultadoValidacao.Sucesso = False
                resultadoValidacao.Mensagem = "Estabelecimento informado não está cadastro no UAU!"
                Return resultadoValidacao
            End If

            If IsNothing(rsEstabelecimento.Fields("NumProduto_est").Value) Then
                resultadoValidacao.Sucesso = False
                resultadoValidacao.Mensagem = "Estabelecimento informado não posssui produto cadastrado!"
                Return resultadoValidacao
            End If

            'Verifica se a modalidade está de acordo com o cadastro do estabelecimento
            mObra = gerObra.ConsultarObraPorChave(dtoPedido.Empresa, dtoPedido.Obra)

            If dtoPedido.Modalidade = 2 Then
                ' For modality 2 the installment count may not exceed MaxParcelamento_obr of the
                ' project, and in a partial order each installment must be at least one cent.
                If dtoPedido.QtdMaxParcela > mObra.DefaultView.Fields("MaxParcelamento_obr").Value Then
                    resultadoValidacao.Sucesso = False
                    resultadoValidacao.Mensagem = "A quantidade de parcelas não pode ser maior que o valor informado no cadastro da obra que é de: " & mObra.DefaultView.Fields("MaxParcelamento_obr").Value & "."
                    Return resultadoValidacao
                End If

                If CBool(dtoPedido.ParteParcela) Then
                    If Double.Parse(dtoPedido.ValorTotal) / dtoPedido.QtdMaxParcela < 0.01 Then
                        resultadoValidacao.Sucesso = False
                        resultadoValidacao.Mensagem = "Não é possível dividir o valor já que está gerando parcelas menores que R$ 0,01."
                        Return resultadoValidacao
                    End If
                End If
            End If

            ' The modality is searched for as text inside ModalidadesCartao_obr; appending an
            ' empty string turns a null field into "", so a null field fails the check.
            If (CStr(mObra.DefaultView.Fields("ModalidadesCartao_obr").Value & "")).IndexOf(dtoPedido.Modalidade) < 0 Then
                resultadoValidacao.Sucesso = False
                resultadoValidacao.Mensagem = "A forma de pagamento " & dtoPedido.Modalidade & " não foi informada no cadastro da obra. Para informar a modalidade de recebimento, acesse a tela de Cadastro de Obras >> Aba Venda."
                Return resultadoValidacao
            End If

            ' A partial order may cover several installments only when it is an anticipation.
            If dtoPedido.ParteParcela = 1 AndAlso Not dtoPedido.Antecipacao AndAlso dtoPedido.Parcelas.Count > 1 Then
                resultadoValidacao.Sucesso = False
                resultadoValidacao.Mensagem = "Só é possível gerar pedido de recebimento parcial para uma parcela quando não for antecipação de parcelas."
                Return resultadoValidacao
            End If

            If dtoPedido.OrigemPedido = Enumeradores.EnumeradoresVenda.OrigemRecebimento.Proposta Then
                Dim mPropostaVenda As New Repositorio.PropostaVenda
                Dim mProspect As New Repositorio.Prospect
                mPropostaVenda.LoadByPrimaryKey(dtoPedido.Parcelas(0).NumeroDaVenda)
                ' A proposal must have status 2 and a prospect already linked to a person through
                ' CodPes_ppt. Its parcels are then loaded once for the per-installment checks
                ' below.
                If mPropostaVenda.Status_pven <> 2 Then
                    resultadoValidacao.Sucesso = False
                    resultadoValidacao.Mensagem = "Só é possível gerar pedido de recebimento para propostas de venda com status 2 - Confirmada."
                    Return resultadoValidacao
                End If

                mProspect.LoadByPrimaryKey(mPropostaVenda.NumPptCliente_pven)
                If mProspect.IsColumnNull("CodPes_ppt") Then
                    resultadoValidacao.Sucesso = False
                    resultadoValidacao.Mensagem = "Só é possível gerar pedido de recebimento para propostas de venda cujo titular foi migrado para pessoas."
                    Return resultadoValidacao
                End If
                mPropostaParcela = gerPropostas.ConsultarPropostaParcela(dtoPedido.Parcelas(0).NumeroDaVenda, Comp.GerPropostaVenda.EnumOrderPropostaParcela.NumParc, False)
            End If

            Using gerContasReceber As Comp.GerContasReceber = New Comp.GerContasReceber()
                Dim mContasReceber As Repositorio.ContasReceber
                'Verifica se as parcelas passadas existem em contas a receber
                Dim msgErro As String = String.Empty
                Dim lstValidarDuplicidade As New Generic.List(Of String)
                For Each item In dtoPedido.Parcelas
                    mContasReceber = New Repositorio.ContasReceber
                    If dtoPedido.OrigemPedido = Enumeradores.EnumeradoresVenda.OrigemRecebimento.Proposta Then
                        'Verifica se as parcelas passadas existem em propostas e possuem a mesma data de vencimento
                        mPropostaParcela.DefaultView.Filter = ""
                        mPropostaParcela.DefaultView.Filter = "NumParc_ppar = " & item.NumeroDaParcela & " And NumParcGer_ppar = " & item.NumeroDaParcelaGeral & " And Tipo_pPar = '" & item.TipoDaParcela & "'"
                        If mPropostaParcela.RowCount = 0 Then
                            resultadoValidacao.AddMensagem("[" & item.Empresa & "]-[" & item.Obra & "]-[" & item.NumeroDaVenda & "]-[" & item.NumeroDaParcela & "]-[" & item.NumeroDaParcelaGeral & "]-[" & item.TipoDaParcela & "] A parcela informada não existe ou já foi recebida!")
                            resultadoValidacao.Sucesso = False
                            Return resultadoValidacao
                        Else
                            ' The first matching installment sets the reference date in
                            ' anteriorVencimento, and every later one must have the same
                            ' Data_ppar.
                            If anteriorVencimento = "" Then
                                anteriorVencimento = mPropostaParcela.Data_ppar
                            End If

                            If CDate(anteriorVencimento) <> mPropostaParcela.Data_ppar Then
                                resultadoValidacao.AddMensagem("Não é possível realizar o pedido de recebimento, pois existem parcelas com a data de prorrogação diferente!")
                                resultadoValidacao.Sucesso = False
                                Return resultadoValidacao
                            Else
                                anteriorVencimento = mPropostaParcela.Data_ppar
                            End If
                        End If
                    Else
                        mContasReceber = gerContasReceber.ConsultarContasReceberPorChave(item.Empresa, item.NumeroDaParcela, item.NumeroDaParcelaGeral, item.NumeroDaVenda, item.Obra, item.TipoDaParcela)
                        If mContasReceber.RowCount = 0 Then
                            resultadoValidacao.AddMensagem("[" & item.Empresa & "]-[" & item.Obra & "]-[" & item.NumeroDaVenda & "]-[" & item.NumeroDaParcela & "]-[" & item.NumeroDaParcelaGeral & "]-[" & item.TipoDaParcela & "] A parcela informada não existe em contas a receber!")
                            resultadoValidacao.Sucesso = False
                            Return resultadoValidacao
                        End If
                    End If

                    'Verifica se a parcela já está vinculada a um pedido de recebimento
                    Dim mPedidosRecebimento As New Repositorio.PedidosRecebimento
                    ' Applies the same newest-order check as GerarPedidoPgtoProduto: the
                    ' installment is blocked only when its newest order row is still open.
                    mPedidosRecebimento = BuscarPedidosDeRecebimentoChaveParcela(item.Empresa, item.Obra, item.NumeroDaVenda, item.NumeroDaParcela, item.NumeroDaParcelaGeral, item.TipoDaParcela)
                    If Not mPedidosRecebimento.DefaultView.EOF AndAlso mPedidosRecebimento.DefaultView.Fields("Status_pr").Value = 0 Then
                        resultadoValidacao.Sucesso = False
                        resultadoValidacao.AddMensagem("[" & item.Empresa & "]-[" & item.Obra & "]-[" & item.NumeroDaVenda & "]-[" & item.NumeroDaParcela & "]-[" & item.NumeroDaParcelaGeral & "]-[" & item.TipoDaParcela & "] A parcela já está vinculada ao pedido de nº " & mPedidosRecebimento.DefaultView.Fields("NumPedido_pr").Value)
                        Return resultadoValidacao
                    End If

                    ' The duplicate key joins installment number, general number and type with "|"
                    ' and is compared ignoring case; company, project and sale are not part of it.
                    If lstValidarDuplicidade.Contains(item.NumeroDaParcela & "|" & item.NumeroDaParcelaGeral & "|" & item.TipoDaParcela, StringComparer.CurrentCultureIgnoreCase) Then
                        resultadoValidacao.AddMensagem("[" & item.Empresa & "]-[" & item.Obra & "]-[" & item.NumeroDaVenda & "]-[" & item.NumeroDaParcela & "]-[" & item.NumeroDaParcelaGeral & "]-[" & item.TipoDaParcela & "] A parcela está duplicada na lista.!")
                        resultadoValidacao.Sucesso = False
                        Return resultadoValidacao
                    Else
                        'Se for origem Proposta não faz a validação de ocorrência que não existe referência com o Sistema de Prospecção
                        If dtoPedido.OrigemPedido <> Enumeradores.EnumeradoresVenda.OrigemRecebimento.Proposta Then
                            ' The restriction check replaces resultadoValidacao, so when it passes
                            ' the loop continues with that returned object. It reads the client
                            ' from the ContasReceber row loaded above; proposals skip it.
                            resultadoValidacao = ValidarOcorrencia(item.Empresa, item.Obra, item.NumeroDaVenda, item.NumeroDaParcela, item.NumeroDaParcelaGeral, item.TipoDaParcela, mContasReceber.Cliente_Prc)
                            If Not resultadoValidacao.Sucesso Then
                                Return resultadoValidacao
                            End If
                        End If

                        lstValidarDuplicidade.Add(item.NumeroDaParcela & "|" & item.NumeroDaParcelaGeral & "|" & item.TipoDaParcela)
                    End If

                Next
            End Using

            Return resultadoValidacao
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns Origem_pr of one order row, matched only by sale number, from a fully qualified
    ''' table name. The result type is Object, and when no row matches there is no current row to
    ''' read.
    ''' </summary>
    Public Function VerificarOrigem(numeroVenda As Integer)
        Dim mPedidosRecebimento As New Repositorio.PedidosRecebimento
        Dim sql = "SELECT TOP (1) [Origem_pr]
  FROM [UAU1006Intermediario].[dbo].[PedidosRecebimento]
  WHERE NumVend_pr = " & numeroVenda.ToString
        Dim rsOrigem As Recordset = mPedidosRecebimento.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)
        Return rsOrigem.Fields("Origem_pr").Value
    End Function

    ''' <summary>
    ''' Rejects a sale with pending maintenance. Otherwise it checks BloqueiaLocacaoVendaObjeto
    ''' restrictions in order for the client, the sale and the installment, returning the first
    ''' failure with its message. Keys are texts such as "PESSOAS 10", "VENDAS 123-OB1" and
    ''' "PARCVENDA 123-4-OB1-P-1" (sale, installment, project, type, general number).
    ''' </summary>
    Public Function ValidarOcorrencia(empresa As Integer, obra As String, numVenda As Integer, numParc As Integer, numParcGer As Integer, tipoPac As String, cliente As Integer) As Comp.ResultadoExecucao
        Dim gerAnexo As New Comp.GerAnexo
        Dim gerVenda As New Comp.GerVenda
        Dim msg As String = String.Empty
        Dim chave As String = String.Empty
        Dim achouErro As Boolean

        Dim resultadoOcorrencia As New Comp.ResultadoExecucao
        Try
            resultadoOcorrencia.Sucesso = True

            'Verifica se a venda possui manutenção pendente
            Dim parms As New Comp.DTOParmsVendaHistPendente
            parms.Empresa = empresa
            parms.Obra = obra
            parms.NumeroVenda = numVenda
            parms.IsGeraBoleto = True
            parms.TipoValidacao = Comp.EnTipoValidacao.Tudo
            ' A sale with pending maintenance fails with its own message, and no restriction is
            ' checked.
            If Not gerVenda.VendaHistPendente(parms).Pendente Then

                achouErro = False
                'Cliente
                chave = "PESSOAS " & cliente
                If Not gerAnexo.ValidarRestOcorrenciaVinculo(Comp.GerAnexo.EnumOcorrenciaRestricao.BloqueiaLocacaoVendaObjeto, chave, empresa, msg) Then
                    achouErro = True
                    resultadoOcorrencia.Sucesso = False
                    resultadoOcorrencia.Mensagem = msg.ToString
                    Return resultadoOcorrencia
                End If

                If Not achouErro Then
                    'Venda
                    chave = "VENDAS " & numVenda & "-" & obra
                    If Not gerAnexo.ValidarRestOcorrenciaVinculo(Comp.GerAnexo.EnumOcorrenciaRestricao.BloqueiaLocacaoVendaObjeto, chave, empresa, msg) Then
                        achouErro = True
                        resultadoOcorrencia.Sucesso = False
                        resultadoOcorrencia.Mensagem = msg
                        Return resultadoOcorrencia
                    End If
                End If

                'Parcela
                If Not achouErro Then
                    chave = "PARCVENDA " & numVenda & "-" & numParc & "-" & obra & "-" & tipoPac & "-" & numParcGer
                    If Not gerAnexo.ValidarRestOcorrenciaVinculo(Comp.GerAnexo.EnumOcorrenciaRestricao.BloqueiaLocacaoVendaObjeto, chave, empresa, msg) Then
                        achouErro = True
                        resultadoOcorrencia.Sucesso = False
                        resultadoOcorrencia.Mensagem = msg
                        Return resultadoOcorrencia
                    End If
                End If
            Else
                resultadoOcorrencia.Sucesso = False
                resultadoOcorrencia.AddMensagem("[" & empresa & "]-[" & obra & "]-[" & numVenda & "] Não será possível realizar o pedido de recebimento, pois a venda escolhida possui manutenções pendentes.")
            End If

            Return resultadoOcorrencia
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists orders for a set of company-project pairs, optionally limited by registration period,
    ''' client and status. Each row comes with company, project and client names.
    ''' </summary>
    Public Function BuscarPedidosDeRecebimento(empresaObra As String, periodoInicio As Date, periodoFim As Date, Optional codCliente As Integer = 0, Optional status As String = "") As Repositorio.PedidosRecebimento
        Dim mPedidosRecebimento As Repositorio.PedidosRecebimento
        Dim strSql As String
        Dim sqlPessoa As String
        Try
            mPedidosRecebimento = New Repositorio.PedidosRecebimento
            With mPedidosRecebimento
                .Query.AddResultColumn("Num_pr")
                .Query.AddResultColumn("Empresa_pr")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("Obra_pr")
                .Query.AddResultColumn("Descr_obr")
                .Query.AddResultColumn("NumVend_pr")
                .Query.AddResultColumn("Tipo_pr")
                .Query.AddResultColumn("NumParc_pr")
                .Query.AddResultColumn("NumParcGer_pr")
                .Query.AddResultColumn("DataCalculo_pr")
                .Query.AddResultColumn("ValorReajustado_pr")
                .Query.AddResultColumn("DataVenc_pr")
                .Query.AddResultColumn("NumPedido_pr")
                .Query.AddResultColumn("Status_pr")
                .Query.AddResultColumn("Cliente_Ven")
                .Query.AddResultColumn("Nome_pes")
                .Query.AddResultColumn("NumProduto_pr")
                .Query.AddResultColumn("Referencia_pr")
                .Query.AddResultColumn("Adquirente_pr")
                .Query.AddResultColumn("DataCad_pr")
                .Query.AddResultColumn("UsrCad_pr")
                .Query.AddResultColumn("DataCancel_pr")
                .Query.AddResultColumn("UsrCancel_pr")
                .Query.AddResultColumn("Modalidade_pr")
                .Query.AddResultColumn("MaxParcelamento_pr")
                .Query.AddResultColumn("ValorDesc_pr")
                .Query.AddResultColumn("PartePac_pr")
                .Query.AddResultExpression("PedidosRecebimento.Origem_pr")
                .Query.AddResultColumn("ValorTot_pr")

                'Obras
                .Joins.Add("Obras", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Obras").Empresa_pr.JoinColumn = "Empresa_obr"
                .Joins("Obras").Obra_pr.JoinColumn = "Cod_obr"

                'Empresas
                .Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").Empresa_pr.JoinColumn = "Codigo_emp"

                'Empresa e Obra
                .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", DAL.JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("EmpObras").Empresa_pr.JoinColumn = "Empresa"
                .Joins("EmpObras").Obra_pr.JoinColumn = "Obra"

                'vendas e propostas
                strSql = "SELECT Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven, 0 as Origem_pr FROM Vendas UNION SELECT Empresa_vrec, Obra_VRec, Num_VRec, Cliente_VRec, 0 as Origem_pr FROM VendasRecebidas UNION SELECT Empresa_pven As Empresa_ven, Obra_pven AS Obra_Ven, NumProp_pven  As Num_Ven, NumPptCliente_pven AS Cliente_Ven, 1 as Origem_pr From PropostaVenda"
                .Joins.Add(strSql, "Vendas", DAL.JoinParameter.enumJoinType.LeftJoin, True)
                .Joins("Vendas").Empresa_pr.JoinColumn = "Empresa_ven"
                .Joins("Vendas").Obra_pr.JoinColumn = "Obra_Ven"
                .Joins("Vendas").NumVend_pr.JoinColumn = "Num_Ven"
                .Joins("Vendas").Origem_pr.JoinColumn = "Origem_pr"

                'pessoas e prospect
                sqlPessoa = "SELECT Cod_pes, nome_pes, 0 as origem FROM Pessoas
                                   UNION SELECT Num_ppt, Nome_ppt, 1 as origem FROM Prospect"
                .Joins.Add(sqlPessoa, "Pessoas", DAL.JoinParameter.enumJoinType.LeftJoin, True)
                mPedidosRecebimento.Joins("Pessoas").AddJoinCondition(mPedidosRecebimento.Joins("Vendas"), Repositorio._Vendas.Parameters.Cliente_Ven, DAL.WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"
                mPedidosRecebimento.Joins("Pessoas").AddJoinCondition(mPedidosRecebimento.Joins("Vendas"), Repositorio._PedidosRecebimento.Parameters.Origem_pr, DAL.WhereParameter.Operand.Equal).JoinColumn = "Origem"

                ' The period filter applies only when both bounds are later than this date
                ' literal, so leaving either at the Date default skips it; otherwise DataCad_pr
                ' must lie between the two.
                If periodoInicio > #12/30/1899# And periodoFim > #12/30/1899# Then
                    .Where.DataCad_pr.BetweenBeginValue = periodoInicio
                    .Where.DataCad_pr.BetweenEndValue = periodoFim
                    .Where.DataCad_pr.Operator = DAL.WhereParameter.Operand.BetweenAnd
                End If

                ' The client filter uses Cliente_Ven from the derived Vendas table and applies
                ' only to positive codes.
                If codCliente > 0 Then
                    .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, "Cliente_Ven", SqlDbType.Int, DAL.WhereParameter.Operand.Equal, codCliente)
                End If
                If Not String.IsNullOrEmpty(status) Then
                    ' status is passed as text to an In condition and applies only when not empty.
                    .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, "Status_pr", SqlDbType.Int, DAL.WhereParameter.Operand.In, status)
                End If
                .Query.Load("AND")
            End With

            Return mPedidosRecebimento
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Método que busca os pedidos de recebimento a partir da chave primária da parcela
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="numVenda"></param>
    ''' <param name="numParc"></param>
    ''' <param name="numParcGer"></param>
    ''' <param name="tipo"></param>
    ''' <returns></returns>
    Public Function BuscarPedidosDeRecebimentoChaveParcela(empresa As Integer, obra As String, numVenda As Integer, numParc As Integer, numParcGer As Integer, tipo As String, Optional numeroPedido As Integer = 0) As Repositorio.PedidosRecebimento
        ' An optional order number above 0 narrows the search to that one order.
        Dim mPedidosRecebimento As New Repositorio.PedidosRecebimento
        Try
            With mPedidosRecebimento
                .Where.Empresa_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Empresa_pr.Value = empresa
                .Where.Obra_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Obra_pr.Value = obra
                .Where.NumVend_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumVend_pr.Value = numVenda
                .Where.NumParc_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumParc_pr.Value = numParc
                .Where.NumParcGer_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumParcGer_pr.Value = numParcGer
                .Where.Tipo_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Tipo_pr.Value = tipo
                If numeroPedido > 0 Then
                    .Where.NumPedido_pr.Operator = DAL.WhereParameter.Operand.Equal
                    .Where.NumPedido_pr.Value = numeroPedido
                End If

                ' Newest order first: GerarPedidoPgtoProduto and ValidarPedidoDeRecebimento read
                ' only the first row to decide whether the installment is still tied to an open
                ' order.
                .Query.AddOrderBy("NumPedido_pr", DAL.WhereParameter.Dir.DESC)

                .Query.Load("AND")
            End With
            Return mPedidosRecebimento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when the sale has any order row, whatever its status.
    ''' </summary>
    Public Function VerificaSeVendaPossuiPedidosDeRecebimento(empresa As Integer, obra As String, numVenda As Integer) As Boolean
        Dim mPedidosRecebimento As New Repositorio.PedidosRecebimento
        Try
            With mPedidosRecebimento
                .Where.Empresa_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Empresa_pr.Value = empresa
                .Where.Obra_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Obra_pr.Value = obra
                .Where.NumVend_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumVend_pr.Value = numVenda
                .Query.Load("AND")

                Return Not .DefaultView.EOF
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna pedidos da respectiva empresa, obra e de venda, com status 0(ABERTO).
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="numVenda"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BuscarPedidoRecebEmAberto(empresa As Integer, obra As String, numVenda As Integer) As Repositorio.PedidosRecebimento
        Dim mPedidosRecebimento As New Repositorio.PedidosRecebimento
        Try
            With mPedidosRecebimento
                .Where.Empresa_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Empresa_pr.Value = empresa
                .Where.NumVend_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumVend_pr.Value = numVenda
                .Where.Obra_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Obra_pr.Value = obra
                .Where.Status_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Status_pr.Value = 0
                .Query.Load("AND")

                Return mPedidosRecebimento
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same installment key as BuscarPedidosDeRecebimentoChaveParcela, but restricted to
    ''' open rows and without ordering.
    ''' </summary>
    Public Function PedidosDeRecebimentoAberto(empresa As Integer, obra As String, numVenda As Integer, numParc As Integer, numParcGer As Integer, tipo As String) As Repositorio.PedidosRecebimento
        Dim mPedidosRecebimento As New Repositorio.PedidosRecebimento
        Try
            With mPedidosRecebimento
                .Where.Empresa_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Empresa_pr.Value = empresa
                .Where.Obra_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Obra_pr.Value = obra
                .Where.NumVend_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumVend_pr.Value = numVenda
                .Where.NumParc_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumParc_pr.Value = numParc
                .Where.NumParcGer_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumParcGer_pr.Value = numParcGer
                .Where.Tipo_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Tipo_pr.Value = tipo
                .Where.Status_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Status_pr.Value = 0
                .Query.Load("AND")

                Return mPedidosRecebimento
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' All rows of one order for a company and project, in any status and without ordering;
    ''' TodasParcelasDoPedidoEmAberto walks them.
    ''' </summary>
    Public Function BuscarPedidoRecebimento(numPedido As Integer, empresa As Integer, obra As String) As Repositorio.PedidosRecebimento
        Dim mPedidosRecebimento As New Repositorio.PedidosRecebimento
        Try
            With mPedidosRecebimento
                .Where.NumPedido_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumPedido_pr.Value = numPedido
                .Where.Empresa_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Empresa_pr.Value = empresa
                .Where.Obra_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Obra_pr.Value = obra
                .Query.Load("AND")

                Return mPedidosRecebimento
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Matches the remote order number in NumPedido_pr only, across all companies and projects.
    ''' </summary>
    Public Function BuscarPedidoRecebimentoPorNumeroDaNTK(numNTK As Integer) As Repositorio.PedidosRecebimento
        Dim mPedidosRecebimento As New Repositorio.PedidosRecebimento
        Try
            With mPedidosRecebimento
                .Where.NumPedido_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumPedido_pr.Value = numNTK
                .Query.Load("AND")

                Return mPedidosRecebimento
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Matches the local row number Num_pr, not the remote order number.
    ''' </summary>
    Public Function BuscarPedidoRecebimentoPorNumeroPedido(numPedido As Integer) As Repositorio.PedidosRecebimento
        Dim mPedidosRecebimento As New Repositorio.PedidosRecebimento
        Try
            With mPedidosRecebimento
                .Where.Num_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Num_pr.Value = numPedido
                .Query.Load("AND")

                Return mPedidosRecebimento
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Open rows of one order, by due date ascending. BaixarRecebimentoPedido relies on this order,
    ''' since the first row's values fill the receipt header.
    ''' </summary>
    Public Function BuscarParcelasEmAbertoPedidoRecebimento(numPedido As Integer, empresa As Integer, obra As String) As Repositorio.PedidosRecebimento
        Dim mPedidosRecebimento As New Repositorio.PedidosRecebimento
        Try
            With mPedidosRecebimento
                .Where.NumPedido_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumPedido_pr.Value = numPedido
                .Where.Empresa_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Empresa_pr.Value = empresa
                .Where.Obra_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Obra_pr.Value = obra
                .Where.Status_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Status_pr.Value = 0
                .Query.AddOrderBy("DataVenc_pr", DAL.WhereParameter.Dir.ASC)
                .Query.Load("AND")

                Return mPedidosRecebimento
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same query as the one above, but without the status filter.
    ''' </summary>
    Public Function BuscarParcelasPedidoRecebimento(numPedido As Integer, empresa As Integer, obra As String) As Repositorio.PedidosRecebimento
        Dim mPedidosRecebimento As New Repositorio.PedidosRecebimento
        Try
            With mPedidosRecebimento
                .Where.NumPedido_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumPedido_pr.Value = numPedido
                .Where.Empresa_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Empresa_pr.Value = empresa
                .Where.Obra_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Obra_pr.Value = obra
                .Query.AddOrderBy("DataVenc_pr", DAL.WhereParameter.Dir.ASC)
                .Query.Load("AND")

                Return mPedidosRecebimento
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the sum of adjusted values minus the sum of discounts over the open rows of an
    ''' order. With no open rows both sums are NULL, and CDbl on the resulting DBNull raises an
    ''' exception instead of returning 0.
    ''' </summary>
    Public Function ConsultarValorEmAbertoDoPedido(numPedido As Integer, empresa As Integer, obra As String) As Double
        Dim strSql As New Text.StringBuilder
        Try
            strSql.AppendLine("SELECT (SUM (ValorReajustado_pr) - SUM (ValorDesc_pr)) AS ValorPedido ")
            strSql.AppendLine("FROM   PedidosRecebimento")
            strSql.Append("    WHERE  NumPedido_pr = ").AppendLine(numPedido)
            strSql.Append("    AND Empresa_pr = ").AppendLine(empresa)
            ' This line ends without a line break, but the next one starts with spaces, so the two
            ' conditions stay separated in the text.
            strSql.Append("    AND Obra_pr = '").Append(Replace(obra, "'", "''")).Append("'")
            strSql.Append("    AND Status_pr = ").AppendLine(0)

            Using mPedidoRec As New Repositorio.PedidosRecebimento
                Return CDbl(mPedidoRec.LoadSqlRecordset(strSql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc).Fields("ValorPedido").Value)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarPedidoRecebimentoPorNumero(numPedido As Integer) As Repositorio.PedidosRecebimento
        Dim mPedidosRecebimento As New Repositorio.PedidosRecebimento
        Try
            With mPedidosRecebimento
                .Where.Num_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Num_pr.Value = numPedido
                .Query.Load("AND")

                Return mPedidosRecebimento
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarPedidoRecebEmpObrVenda(empresa As Integer, obra As String, numVenda As Integer) As Repositorio.PedidosRecebimento
        Dim mPedidosRecebimento As New Repositorio.PedidosRecebimento
        Try
            With mPedidosRecebimento
                .Where.Empresa_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Empresa_pr.Value = empresa
                .Where.Obra_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Obra_pr.Value = obra
                .Where.NumVend_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumVend_pr.Value = numVenda
                .Query.Load("AND")

                Return mPedidosRecebimento
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarPedidoRecebPorEstabelecimento(empresa As Integer, obra As String, numEstabelecimento As Integer) As Repositorio.PedidosRecebimento
        Dim mPedidosRecebimento As New Repositorio.PedidosRecebimento
        Try
            With mPedidosRecebimento
                .Where.Empresa_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Empresa_pr.Value = empresa
                .Where.Obra_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Obra_pr.Value = obra
                .Where.NumEst_pr.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumEst_pr.Value = numEstabelecimento
                .Query.Load("AND")

                Return mPedidosRecebimento
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the establishments registered for a product number.
    ''' </summary>
    Private Function BuscarEstabelecimento(produto As Integer, Optional empresa As Integer = 0, Optional obras As String = "") As Repositorio.Estabelecimentos
        Dim mEstabelecimento As New Repositorio.Estabelecimentos
        Try
            With mEstabelecimento
                .Where.NumProduto_est.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumProduto_est.Value = produto
                .Query.Load("AND")

                Return mEstabelecimento
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the open order rows tied to any installment of the receipt. Each installment adds
    ''' one parenthesised key joined by " OR ", all using the receipt's company. The four characters
    ''' removed afterwards are the trailing " OR ", so at least one installment is needed for a
    ''' valid statement.
    ''' </summary>
    Public Function ConsultarParcelasVinculadasAoPedidoRecAtivo(recebimento As DTOs.Recebimento.DTOAssistenteRecebimento) As Recordset
        Dim sql As New Text.StringBuilder
        Dim rs As DAL.SqlClientEntity = New DAL.SqlClientEntity()
        Try
            sql.Append("SELECT Empresa_pr, Obra_pr, NumPedido_pr, NumVend_pr, NumParc_pr, NumParcGer_pr, Tipo_pr FROM PedidosRecebimento WHERE ( ")
            For Each item In recebimento.Parcelas
                sql.Append("    (Empresa_pr = " & recebimento.Empresa)
                sql.Append("        AND Obra_pr = '" & Replace(item.Obra, "'", "''") & "'")
                sql.Append("        AND NumVend_pr = " & item.NumVenda)
                sql.Append("        AND NumParc_pr = " & item.NumParc)
                sql.Append("        AND NumParcGer_pr = " & item.NumParcGer)
                sql.Append("        AND Tipo_pr = '" & Replace(item.TipoParc, "'", "''") & "')")
                sql.Append(" OR ")
            Next

            sql.Remove(sql.Length - 4, 4)
            sql.Append(") AND Status_pr = " & 0)

            Return rs.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when no row of the order has a status other than 0, including when the order has no
    ''' rows at all.
    ''' </summary>
    Public Function TodasParcelasDoPedidoEmAberto(empresa As Short, obra As String, numPedido As Integer) As Boolean
        Dim mPedidosRecebimento As Repositorio.PedidosRecebimento = New Repositorio.PedidosRecebimento()
        Try
            mPedidosRecebimento = BuscarPedidoRecebimento(numPedido, empresa, obra)
            Do While mPedidosRecebimento.DefaultView.EOF = False
                If (mPedidosRecebimento.Status_pr <> 0) Then
                    Return False
                End If

                mPedidosRecebimento.MoveNext()
            Loop

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds the order tied to a receipt by joining the receipt's installments of ParcType 'T' to
    ''' order rows on the installment key. Only rows with status 1 or 2 count, the row with the
    ''' highest Num_pr wins, and 0 means none was found.
    ''' </summary>
    Public Function ParcelaRecebidaEstaVinculadaAoPedido(empresa As Short, numRecebimento As Integer) As Integer
        Dim strSql As New System.Text.StringBuilder
        Dim rsPedidosRec As Recordset
        Try
            strSql.AppendLine("SELECT PedidosRecebimento.NumPedido_pr, PedidosRecebimento.Referencia_pr ")
            strSql.AppendLine(" FROM   Recebidas ")
            strSql.AppendLine(" INNER JOIN PedidosRecebimento ")
            strSql.AppendLine("    ON  PedidosRecebimento.Empresa_pr = Recebidas.Empresa_rec ")
            strSql.AppendLine("    AND PedidosRecebimento.Obra_pr = Recebidas.Obra_Rec ")
            strSql.AppendLine("    AND PedidosRecebimento.NumVend_pr = Recebidas.NumVend_Rec ")
            strSql.AppendLine("    AND PedidosRecebimento.NumParc_pr = Recebidas.NumParc_Rec ")
            strSql.AppendLine("    AND PedidosRecebimento.NumParcGer_pr = Recebidas.NumParcGer_Rec ")
            strSql.AppendLine("    AND PedidosRecebimento.Tipo_pr = Recebidas.Tipo_Rec ")
            strSql.Append("    WHERE  Recebidas.NumReceb_Rec = ").AppendLine(numRecebimento)
            strSql.Append("    AND Recebidas.Empresa_rec = ").AppendLine(empresa)
            strSql.AppendLine("    AND Recebidas.ParcType_Rec = 'T'")
            strSql.AppendLine("    AND (PedidosRecebimento.Status_pr = " & 1 & " OR PedidosRecebimento.Status_pr = " & 2 & ")")
            strSql.AppendLine(" ORDER BY PedidosRecebimento.Num_pr DESC ")

            Using mPedidosRecebimento As Repositorio.PedidosRecebimento = New Repositorio.PedidosRecebimento()
                rsPedidosRec = mPedidosRecebimento.LoadSqlRecordset(strSql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                If rsPedidosRec.EOF Then
                    Return 0
                End If
                Return rsPedidosRec.Fields("NumPedido_pr").Value
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region
End Class
End Namespace
