' Handles the receivable side of sales: a few lookups and the partial receipt of installments.
' Each lookup fills a repository object with filters on empresa, obra and sale number, loads it
' with AND, and returns it or its row count. GravaParteParcela and GravaParteParcelaProposta loop
' over the DTO's installments. For each one that was only partly received, they work out new
' installment numbers and the remaining principal, write a new installment holding the remainder,
' and then move the original's links and card receipt orders to it. The remainder must be written
' before any of the linking steps, because those steps refer to its new numbers and type.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.ContratosVendas
Imports UAUADODB

Imports System.Text
Imports System.Web.Script.Serialization
Imports Talledex.UAU.Vendas.Exceptions
Imports Talledex.UAU.Vendas.Utilitarios.QueryBuilders.Recebimento


Namespace Gerenciadores
Partial Public Class GerRecebimento

    ''' <summary>
    ''' Verifica se existe alguma conta a receber para a venda passada como parâmetro
    ''' </summary>
    ''' <param name="empresa">Empresa</param>
    ''' <param name="obra">Obra</param>
    ''' <param name="numVenda">Número da venda</param>
    ''' <returns>Retorna TRUE se houver contas a receber</returns>
    Public Function TemContasReceber(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer) As Boolean
        ' Only NumParcGer_Rec is requested, aliased NewNumParcGer, because the answer depends only
        ' on how many rows match the sale, not on their contents.
        Dim rctsRecebidas As New Recebidas
        Try
            rctsRecebidas.Query.AddResultColumn("NumParcGer_Rec", "NewNumParcGer")
            rctsRecebidas.Where.NumVend_Rec.Value = numVenda
            rctsRecebidas.Where.Obra_Rec.Value = obra
            rctsRecebidas.Where.Empresa_rec.Value = empresa

            ' Load("AND") joins the sale number, obra and empresa filters with AND, so only rows
            ' of this exact sale are counted; any row at all gives True.
            rctsRecebidas.Query.Load("AND")
            Return rctsRecebidas.RowCount > 0

        Catch ex As Exception
            ' A bare Throw rethrows the same exception and keeps its original stack trace; every
            ' Catch in this class follows the same pattern.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the loaded Vendas object, not a value, and it holds only PlanoIndexador_Ven. The
    ''' caller reads the column from the object, which has zero rows when no sale matches the three
    ''' keys. Unlike TemContasReceber, empresa is passed as a String here.
    ''' </summary>
    Public Function BuscaPlanoIndexador(ByVal empresa As String, ByVal obra As String, ByVal numVenda As Long) As Talledex.UAU.Repositorio.Vendas
        Dim vendas As New Talledex.UAU.Repositorio.Vendas
        Try
            ' Only the index plan column is selected, so other Vendas columns are not populated on
            ' the returned object.
            vendas.Query.AddResultColumn("PlanoIndexador_Ven")

            vendas.Where.Num_Ven.Value = numVenda
            vendas.Where.Obra_Ven.Value = obra
            vendas.Where.Empresa_ven.Value = empresa

            vendas.Query.Load("AND")

            Return vendas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the plan rows for one sale and one index group (strGrupoIdxPrc), with their date and
    ''' adjustment index only. Rows come back in ascending date order, so a caller walking them sees
    ''' the earliest date first. An empty result means no plan rows exist for that group.
    ''' </summary>
    Public Function BuscaDataPlanoIndexador(ByVal empresa As String, ByVal obra As String, ByVal numVenda As Long, strGrupoIdxPrc As String) As PlanoIndexador
        Dim planoIndexador As New PlanoIndexador
        Try
            planoIndexador.Query.AddResultColumn("Data_pidx")
            planoIndexador.Query.AddResultColumn("IdxReaj_pidx")

            planoIndexador.Where.NumVen_pidx.Value = numVenda
            planoIndexador.Where.ObraVen_pidx.Value = obra
            planoIndexador.Where.Empresa_pidx.Value = empresa
            planoIndexador.Where.GrupoIdx_pidx.Value = strGrupoIdxPrc

            ' The ascending sort on Data_pidx is what gives callers the chronological order of the
            ' returned rows.
            planoIndexador.Query.AddOrderBy("Data_pidx", WhereParameter.Dir.ASC)

            planoIndexador.Query.Load("AND")

            Return planoIndexador
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Recupera o tipo do índice
    ''' </summary>
    ''' <param name="cod">Codigo do Indice</param>
    Public Function BuscaTipoIndice(ByVal cod As String) As Indices
        ' Loads Tipo_idx for a single index code and returns the whole object; the caller must
        ' check for rows, because an unknown code yields an empty result instead of an error.
        Dim indices As New Indices
        Try
            indices.Query.AddResultColumn("Tipo_idx")
            indices.Where.Cod_idx.Value = cod
            indices.Query.Load("AND")
            Return indices
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Faz recebimento da Parcela
    ''' </summary>
    ''' <param name="DTOAssistenteRecebimento">DTO com as informações para o recebimento</param>
    Public Function GravaParteParcela(ByVal DTOAssistenteRecebimento As DTOAssistenteRecebimento) As ResultadoExecucao

        ' numParcAuxiliar keeps the last number handed out during this call, across all
        ' installments and all sales in the DTO, so that two remainders never get the same number
        ' even if the database lookup returns the same maximum twice.
        Dim ultimoNumParcela As Integer = 0 'Recupera o novo número de parcela que será utilizado na parcela da quebra.
        Dim numParcAuxiliar As Integer = 0 'critério para se for quebrar mais de uma parcela na mesma venda
        '
        Dim numParcGer As Integer = 0
        ' These work values are recomputed from scratch on every loop pass; nothing carries over
        ' between installments except numParcAuxiliar.
        Dim valorDescontoImposto As Double = 0
        Dim valorPrincDescCusta As Double = 0
        Dim valorPrincLancFinanc As Double = 0
        Dim valorTaxaBoleto As Double = 0

        ' Due date for the remainder; it is chosen per installment from TipoAmortizacao.
        Dim dataNovoVenc As Date
        Dim resultado As New ResultadoExecucao
        Dim ger As New Talledex.UAU.Comp.GerVenda
        Dim gerRenegociacao As New GerRenegociacao
        Dim VendaHist As VendaHist
        Dim ParcCriadasNaRenegociacao As ParcelasCriadasNaRenegociacaoInfo
        Dim GerNotaFiscal As New Talledex.UAU.Fiscal.GerNotaFiscal

        ' The helper managers are created once and reused for every installment in the loop.
        Dim gerenciadorVendaCarteira As New GerVendaCarteira
        Dim parcelaEmVendaCarteira As Boolean

        ' This instance is replaced by a clone of each installment inside the loop.
        Dim parcRestante As New DTORecebimentoParcela
        Dim gerenciadorAnexo As New GerAnexo
        Dim comentariosAnexo As New Talledex.UAU.Vendas.Utilitarios.ComentarioAnexo.ColecaoCometarioAnexo
        Dim gerVendaCliente As New GerVenda

        Try
            ' Success stays False unless the loop finishes, so the early return on a too small
            ' principal reports failure with a message.
            resultado.Sucesso = False
            For Each parcela As DTORecebimentoParcela In DTOAssistenteRecebimento.Parcelas
                'Não pode ser recebimento do valor total da parcela
                If parcela.ValorLiquidoReceber <> parcela.ValorLiquidoRecebido And parcela.ValorLiquidoRecebido <> 0 Then

                    ' With QuebraParcela the remainder keeps the original NumParc and only gets a
                    ' new NumParcGer; otherwise it gets a fresh number above the current maximum
                    ' for that sale and type.
                    If Not DTOAssistenteRecebimento.QuebraParcela Then
                        'Busca o maior número de parcela para esta venda
                        ultimoNumParcela = BuscaUltimoNumParcela(DTOAssistenteRecebimento.Empresa, parcela.Obra, parcela.NumVenda, parcela.TipoParc)


                        'Forçar o inc do número da parcela
                        If ultimoNumParcela <= numParcAuxiliar Then
                            ' Example: the lookup returns 5 twice in a row. The first installment
                            ' takes 6 through the Else branch and sets aux to 6; the second sees 5
                            ' <= 6 and takes 7.
                            ultimoNumParcela = numParcAuxiliar + 1
                            numParcAuxiliar = ultimoNumParcela
                        Else
                            ultimoNumParcela = ultimoNumParcela + 1
                            numParcAuxiliar = ultimoNumParcela
                        End If
                    Else
                        ultimoNumParcela = parcela.NumParc
                    End If

                    'Calcula o próximo numero de parcela gerada
                    numParcGer = ger.BuscaUltimoNumParcGer(parcela.NumVenda, parcela.Obra, DTOAssistenteRecebimento.Empresa)
                    numParcGer = numParcGer + 1

                    ' Amortization type 1 keeps the original due date for the remainder; any other
                    ' type uses DataVencimentoNova.
                    If parcela.TipoAmortizacao = 1 Then
                        dataNovoVenc = parcela.DataVencimento
                    Else
                        dataNovoVenc = parcela.DataVencimentoNova
                    End If
                    'Calculo o imposto proporcional a parcela restante
                    valorDescontoImposto = Math.Round(parcela.ValorLiquidoReceber + parcela.ValorAcrescimoLanc - parcela.ValorDescontoLanc - parcela.ValorLiquidoRecebido, 2)
                    ' Despite its name, the variable now holds the share of the installment still
                    ' open. Example: ValorLiquidoReceber 1000, no launched additions or discounts,
                    ' ValorLiquidoRecebido 400, ValorDescontoImposto 0 gives 600 / 1000 = 0.6.
                    valorDescontoImposto = valorDescontoImposto / (parcela.ValorLiquidoReceber + parcela.ValorDescontoImposto)


                    'Calculo o principal proporcional a parcela restante
                    valorPrincDescCusta = Math.Round((parcela.ValorPrincipal - parcela.ValorDescontoCusta) * valorDescontoImposto, 2)

                    'Busca o valor principal de lançamentos financeiros
                    valorPrincLancFinanc = valorPrincDescCusta + parcela.ValorPrincLanc
                    'Calculo qual o valor de principal que deve ser enviado a nova parcela
                    valorPrincLancFinanc = Math.Round(valorPrincLancFinanc - (parcela.ValorPrincipal - parcela.ValorDescontoCusta), 2)

                    ' The net effect, apart from rounding, is ValorPrincipal - ValorDescontoCusta
                    ' - ValorPrincLanc. In the first example this is 540 - 0 = 540; with
                    ' ValorPrincLanc 0 it is 540 - (-360) = 900.
                    valorPrincDescCusta = Math.Round(valorPrincDescCusta - valorPrincLancFinanc, 2)

                    ' Conditional Disccount 
                    If parcela.ValorDescontoCondicional > 0 Then
                        ' A conditional discount reduces the principal carried to the remainder
                        ' further, and this can push it below the minimum checked next.
                        valorPrincDescCusta = Math.Round(valorPrincDescCusta - parcela.ValorDescontoCondicional, 2)
                    End If

                    ' The guard ends the whole call, not just this installment. Anything already
                    ' written for earlier installments in this loop is not undone here.
                    If valorPrincDescCusta < 0.01 Then

                        resultado.Mensagem = "Parcela não pode ser recebida, " & vbNewLine &
                                             "o valor principal da nova parcela é inferior a 0,01 centavo!"

                        Return resultado

                    End If

                    ' The boleto fee still due is the total fee minus the fee already launched; it
                    ' is applied to the remainder later only when positive.
                    valorTaxaBoleto = Math.Round(parcela.ValorTaxaBol - parcela.ValorTaxaBolLanc, 2)

                    'com referência da UAUVB1
                    '---------------------------------------------------------------------------------
                    '-NumParc_Rec
                    '-NumParcGer_Rec
                    '-Data_Rec--------DataCadastro
                    '-DataProrr_rec----DataProrrogacao
                    '-NumParc_Rec
                    '-ValorPrincipal_Rec
                    '-ValorDesconto_Rec------ParcelasRecebidasDTO.ValorDescontoMantido

                    'valida se a parcela está em venda carteira
                    'FUNCAO PARA VERIFICAR EM QUE TIPO DE PARCELA A PARCELA RESTANTE VAI SER RECEBIDA PARCIALMENTE

                    'Passei pegar o ManutencaoVendaCarteiraRecebimentoParcial,
                    'mas antes é necessário saber se a parcela já está em venda carteira
                    '-------------------------------------------------------------------------------------------------

                    parcRestante = parcela.Clone
                    parcRestante.NumParc = ultimoNumParcela
                    parcRestante.DataVencimento = dataNovoVenc
                    parcRestante.DataProrrogacao = dataNovoVenc
                    parcRestante.NumParcGer = numParcGer
                    parcRestante.OrigemParc = parcela.NumParcGer
                    parcRestante.DataCadastro = DTOAssistenteRecebimento.DataRecebimento

                    'valida se a parcela está em venda carteira
                    parcelaEmVendaCarteira = gerenciadorVendaCarteira.ParcelaEmVendaCarteira(DTOAssistenteRecebimento.Empresa, parcela.Obra, parcela.NumVenda, parcela.NumParc, parcela.NumParcGer, parcela.TipoParc)

                    'Somente recebo pela primeira vez.
                    If DTOAssistenteRecebimento.TipoRecebimento = EnumeradoresVenda.TipoRecebimento.ParteParcelas And Not parcelaEmVendaCarteira Then
                        ' On a ParteParcelas receipt outside the sale portfolio, the remainder
                        ' gets the type mapped for partial receipts. In the portfolio it keeps the
                        ' cloned type and is only flagged, and only while the original's type
                        ' differs from the mapped one.
                        parcRestante.TipoParc = BuscaNovoTipoParcelaRecebimentoParcial(parcela.TipoParc)
                    ElseIf parcelaEmVendaCarteira And parcela.TipoParc <> BuscaNovoTipoParcelaRecebimentoParcial(parcela.TipoParc) Then
                        'Na primeira vez que está em venda carteira, altera o tipo para o recebimento próprio.
                        parcRestante.emVendaCarteira = True
                    End If

                    'Grava a nova parcela (Resto do valor de principal)
                    GravarParcelaContasReceber(DTOAssistenteRecebimento.Empresa, parcRestante, valorPrincDescCusta)


                    'gera tb tabela ClienteCobranca
                    gerVendaCliente.InserirVinculoParcelasSemClienteCobranca(DTOAssistenteRecebimento.Empresa, parcRestante.Obra, parcRestante.NumVenda)

                    ' Receives both the original keys and the remainder's keys and type, so the
                    ' portfolio records can follow the value to the new installment.
                    gerenciadorVendaCarteira.ManutencaoVendaCarteiraRecebimentoParcial(DTOAssistenteRecebimento.Empresa, parcela.Obra, parcela.NumVenda,
                                                                               parcela.NumParc, parcela.NumParcGer, parcela.TipoParc,
                                                                               parcRestante.NumParc, parcRestante.NumParcGer, parcRestante.ValorLiquidoRecebido, parcRestante.TipoParc)


                    VendaHist = New VendaHist
                    ' The new instance is replaced right away by the query result; only its
                    ' Num_vhist is used, to tie the renegotiation record to the sale's latest
                    ' history.
                    VendaHist = ger.ConsultarUltimohistoricoDeVenda(DTOAssistenteRecebimento.Empresa, parcela.Obra, parcela.NumVenda)

                    'Insere a nova parcela na tabela de 'ParcelasCriadasNaRenegociacao'
                    ParcCriadasNaRenegociacao = New ParcelasCriadasNaRenegociacaoInfo
                    ' Records the remainder as created from the original installment, with the new
                    ' type but original keys for the source, under the latest history number.
                    ParcCriadasNaRenegociacao = gerRenegociacao.MontarInfoParcelasCriadasNarenegociacao(DTOAssistenteRecebimento.Empresa, parcela.Obra,
                                                                                                        parcela.NumVenda, VendaHist.Num_vhist, parcRestante.TipoParc,
                                                                                                        ultimoNumParcela, numParcGer, parcela.TipoParc, parcela.NumParc,
                                                                                                        parcela.NumParcGer)

                    gerRenegociacao.InserirParcelasCriadasNaRenegociacao(ParcCriadasNaRenegociacao)


                    'Verifica se a parcela está vinculada a uma securitização,
                    'se estiver é então necessário vincular essa parcela nova com a securitização
                    VinculaNovaParcelaSecuritizacao(DTOAssistenteRecebimento.Empresa, parcela.Obra, parcela.NumVenda, parcela.NumParc,
                                                    parcela.TipoParc, parcela.NumParcGer, DTOAssistenteRecebimento.UsuarioLogado, ultimoNumParcela, numParcGer, parcRestante.TipoParc)

                    'Verifica os vinculos de repasse de aluguel
                    NovoVinculoRepasseAluguel(DTOAssistenteRecebimento.Empresa, parcela.Obra, parcela.NumVenda, parcela.NumParc,
                                           parcela.TipoParc, parcela.NumParcGer, ultimoNumParcela, numParcGer, parcRestante.TipoParc)

                    'Verifica os vinculos de comissões
                    NovoVinculoComissoes(DTOAssistenteRecebimento.Empresa, parcela.Obra, parcela.NumVenda, parcela.NumParc,
                                           parcela.TipoParc, parcela.NumParcGer, ultimoNumParcela, numParcGer, parcela.ValorPrincipal,
                                          parcela.ValorPrincLanc, dataNovoVenc, parcRestante.TipoParc)

                    'Vincula a nota fiscal
                    If parcela.NotaFiscalVinculada > 0 Then
                        ' The invoice link is added only for a positive invoice number, which is
                        ' converted with CInt.
                        GerNotaFiscal.IncluirVinculoNotaVendaParcela(DTOAssistenteRecebimento.Empresa, CInt(parcela.NotaFiscalVinculada), parcela.Obra, parcela.NumVenda, ultimoNumParcela, numParcGer, parcRestante.TipoParc, DTOAssistenteRecebimento.UsuarioLogado, DTOAssistenteRecebimento.DataRecebimento)

                    End If

                    ' The process cost links apply only to installments of type "1", compared as
                    ' an exact string.
                    If String.Equals(parcela.TipoParc, "1") Then
                        'controle de processos procedimentos e pagamentos
                        Dim rst As New Recordset
                        'Finalidade: ' Busca dados dos processos vinculados da parcela.
                        rst = BuscaDadosParcCustaProcPgto(DTOAssistenteRecebimento.Empresa, parcela.Obra, parcela.NumVenda, parcela.NumParc, parcela.TipoParc, parcela.NumParcGer)

                        ' All linked process rows are copied into a list before the old link is
                        ' deleted, because the delete removes the data the recordset was read from
                        ' and ProcessaParcVinculo needs those totals to rebuild it.
                        If Not rst.EOF Then

                            Dim listaVinculoParcelaProcessos As New List(Of DTORecebimentoProcesso)
                            Do While Not rst.EOF

                                Dim valoresRecebidosProcessos As New DTORecebimentoProcesso

                                ' Each field is converted directly; a null value in any of these
                                ' columns makes the conversion throw, and the Catch rethrows it.
                                valoresRecebidosProcessos.Empresa = CInt(rst.Fields("EmpresaParcProc_vcp").Value)
                                valoresRecebidosProcessos.Obra = CStr(rst.Fields("ObraParcProc_vcp").Value)
                                valoresRecebidosProcessos.NumProcesso = CInt(rst.Fields("NumProc_vcp").Value)
                                valoresRecebidosProcessos.NumParcela = CInt(rst.Fields("NumParcProc_vcp").Value)
                                valoresRecebidosProcessos.ValorTotal = CDbl(rst.Fields("Total").Value)

                                listaVinculoParcelaProcessos.Add(valoresRecebidosProcessos)

                                rst.MoveNext()
                            Loop


                            'exclui o vinculo antigo
                            ExcluiVincCustaProcPgto(DTOAssistenteRecebimento.Empresa, parcela.Obra, parcela.NumVenda,
                                                    parcela.NumParc, parcela.TipoParc, parcela.NumParcGer)

                            'e insere novo vinculo para a nova parcela
                            ProcessaParcVinculo(DTOAssistenteRecebimento.Empresa, parcela.Obra, parcela.NumVenda,
                                                parcela.NumParc, parcela.TipoParc, parcela.NumParcGer,
                                                listaVinculoParcelaProcessos, valorPrincDescCusta,
                                                numParcGer, parcela.ValorPrincLanc, ultimoNumParcela,
                                                DTOAssistenteRecebimento.UsuarioLogado, parcRestante.TipoParc)


                        End If
                    End If

                    'Atualiza o valor da taxa de boleto
                    If valorTaxaBoleto > 0 Then
                        ' Moves the remaining fee to the remainder installment under the same keys
                        ' used for the other links.
                        AtualizaValorTaxaBoleto(DTOAssistenteRecebimento.Empresa, parcela.Obra, parcela.NumVenda,
                                                parcela.NumParc, parcela.TipoParc, parcela.NumParcGer,
                                                ultimoNumParcela, numParcGer, valorTaxaBoleto, DTOAssistenteRecebimento.UsuarioLogado, parcRestante.TipoParc)
                    End If

                    ' NumeroPedido > 0 means a receipt order exists. The remainder can optionally
                    ' be copied into that order as a sale origin (0), and then the original's
                    ' order row is marked RecebidoParcial with its value set to the amount
                    ' received.
                    If DTOAssistenteRecebimento.NumeroPedido > 0 Then
                        ' MSBR-4515 - Inserir Parcela Restante no pedido da parcela original
                        If DTOAssistenteRecebimento.VincularNovaParcelaNoPedido Then
                            GravarPedidoRecebimentoParcelaParcial(parcRestante, DTOAssistenteRecebimento.Empresa, valorPrincDescCusta, parcela, DTOAssistenteRecebimento.NumeroPedido, 0)
                        End If

                        AtualizarStatusParcelaPedidoRecebimento(DTOAssistenteRecebimento.Empresa, parcela.Obra, parcela.NumVenda,
                                                                parcela.NumParc, parcela.NumParcGer, parcela.TipoParc,
                                                                EnumeradoresVenda.StatusPedidoRecebimentoCartao.RecebidoParcial, CInt(DTOAssistenteRecebimento.NumeroPedido))

                        AtualizarValorParcelaRecebidaParcialDoPedido(DTOAssistenteRecebimento.Empresa, parcela.Obra, parcela.NumVenda, parcela.NumParc,
                                                                     parcela.NumParcGer, parcela.TipoParc, parcela.ValorLiquidoRecebido, CInt(DTOAssistenteRecebimento.NumeroPedido))

                    End If
                End If
            Next

            ' Success is reported only after every installment has been handled or skipped; an
            ' empty installment list also returns success.
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies the same partial receipt arithmetic, numbering rule and 0.01 minimum to proposal
    ''' installments. Numbers come from the proposal lookups keyed only by sale number (and type for
    ''' NumParc), and the remainder is written with GravarParcelaProposta. Unlike the sale version,
    ''' it does not change the type, set DataCadastro or move portfolio, renegotiation,
    ''' securitization, commission, invoice, process or fee links; only the card receipt order
    ''' handling is repeated, with proposal origin 1.
    ''' </summary>
    Public Function GravaParteParcelaProposta(ByVal DTOAssistenteRecebimento As DTOAssistenteRecebimento) As ResultadoExecucao

        Dim ultimoNumParcela As Integer = 0 'Recupera o novo número de parcela que será utilizado na parcela da quebra.
        Dim numParcAuxiliar As Integer = 0 'critério para se for quebrar mais de uma parcela na mesma venda
        '
        Dim numParcGer As Integer = 0
        Dim valorDescontoImposto As Double = 0
        Dim valorPrincDescCusta As Double = 0
        Dim valorPrincLancFinanc As Double = 0
        Dim valorTaxaBoleto As Double = 0

        Dim dataNovoVenc As Date


        Dim resultado As New ResultadoExecucao

        Dim ger As New Talledex.UAU.Comp.GerVenda

        Try
            resultado.Sucesso = False
            For Each parcela As DTORecebimentoParcela In DTOAssistenteRecebimento.Parcelas

                If parcela.ValorLiquidoReceber <> parcela.ValorLiquidoRecebido And parcela.ValorLiquidoRecebido <> 0 Then

                    If Not DTOAssistenteRecebimento.QuebraParcela Then
                        'Busca o maior número de parcela para esta venda
                        ultimoNumParcela = BuscaUltimoNumParcelaProposta(parcela.NumVenda, parcela.TipoParc)


                        'Forçar o inc do número da parcela
                        If ultimoNumParcela <= numParcAuxiliar Then
                            ultimoNumParcela = numParcAuxiliar + 1
                            numParcAuxiliar = ultimoNumParcela
                        Else
                            ultimoNumParcela = ultimoNumParcela + 1
                            numParcAuxiliar = ultimoNumParcela
                        End If
                    Else
                        ultimoNumParcela = parcela.NumParc
                    End If

                    'Calcula o próximo numero de parcela gerada
                    numParcGer = BuscaUltimoNumParcGerProposta(parcela.NumVenda)
                    ' The generated number is read after the previous pass's insert, so remainders
                    ' in the same proposal get increasing values.
                    numParcGer = numParcGer + 1

                    If parcela.TipoAmortizacao = 1 Then
                        dataNovoVenc = parcela.DataVencimento
                    Else
                        dataNovoVenc = parcela.DataVencimentoNova
                    End If
                    'Calculo o imposto proporcinal a parcela restante
                    valorDescontoImposto = Math.Round(parcela.ValorLiquidoReceber + parcela.ValorAcrescimoLanc - parcela.ValorDescontoLanc - parcela.ValorLiquidoRecebido, 2)
                    ' Same open-share ratio as the sale version; the same worked example gives
                    ' 0.6.
                    valorDescontoImposto = valorDescontoImposto / (parcela.ValorLiquidoReceber + parcela.ValorDescontoImposto)

                    'Calculo o principal proporcinal a parcela restante
                    valorPrincDescCusta = Math.Round((parcela.ValorPrincipal - parcela.ValorDescontoCusta) * valorDescontoImposto, 2)

                    'Busca o valor principal de lançamentos financeiros
                    valorPrincLancFinanc = valorPrincDescCusta + parcela.ValorPrincLanc
                    'Calculo qual o valor de principal que deve ser enviado a nova parcela
                    valorPrincLancFinanc = Math.Round(valorPrincLancFinanc - (parcela.ValorPrincipal - parcela.ValorDescontoCusta), 2)

                    ' As in the sale version, this nets to ValorPrincipal - ValorDescontoCusta -
                    ' ValorPrincLanc, apart from rounding.
                    valorPrincDescCusta = Math.Round(valorPrincDescCusta - valorPrincLancFinanc, 2)

                    ' Conditional Disccount 
                    If parcela.ValorDescontoCondicional > 0 Then
                        valorPrincDescCusta = Math.Round(valorPrincDescCusta - parcela.ValorDescontoCondicional, 2)
                    End If

                    If valorPrincDescCusta < 0.01 Then

                        resultado.Mensagem = "Parcela não pode ser recebida, " & vbNewLine &
                                             "o valor principal da nova parcela é inferior a 0,01 centavo!"

                        ' Returns with Sucesso False; proposal rows written for earlier
                        ' installments in this call stay in place.
                        Return resultado
                    End If

                    valorTaxaBoleto = parcela.ValorTaxaBol - parcela.ValorTaxaBolLanc
                    ' Rounded in a separate step. The fee is computed but not used further in this
                    ' method.
                    valorTaxaBoleto = Math.Round(valorTaxaBoleto, 2)

                    'com referência da UAUVB1
                    '---------------------------------------------------------------------------------
                    '-NumParc_Rec
                    '-NumParcGer_Rec
                    '-Data_Rec--------DataCadastro
                    '-DataProrr_rec----DataProrrogacao
                    '-NumParc_Rec
                    '-ValorPrincipal_Rec
                    '-ValorDesconto_Rec------ParcelasRecebidasDTO.ValorDescontoMantido

                    Dim parcRestante As New DTORecebimentoParcela
                    ' Here the remainder is declared inside the loop, so each pass works on its
                    ' own clone.
                    parcRestante = parcela.Clone
                    parcRestante.NumParc = ultimoNumParcela
                    parcRestante.DataVencimento = dataNovoVenc
                    parcRestante.DataProrrogacao = dataNovoVenc
                    parcRestante.NumParcGer = numParcGer
                    parcRestante.OrigemParc = parcela.NumParcGer

                    ' The remainder keeps the cloned TipoParc, because the proposal path never
                    ' remaps the type.
                    GravarParcelaProposta(DTOAssistenteRecebimento.Empresa, parcRestante, valorPrincDescCusta)

                    If DTOAssistenteRecebimento.NumeroPedido > 0 Then
                        ' INC MSBR 5165 
                        If DTOAssistenteRecebimento.VincularNovaParcelaNoPedido Then
                            ' Origin 1 stores the copied order as a proposal receipt.
                            GravarPedidoRecebimentoParcelaParcial(parcRestante, DTOAssistenteRecebimento.Empresa, valorPrincDescCusta, parcela, DTOAssistenteRecebimento.NumeroPedido, 1)
                        End If
                        AtualizarStatusParcelaPedidoRecebimento(DTOAssistenteRecebimento.Empresa, parcela.Obra, parcela.NumVenda,
                                                                parcela.NumParc, parcela.NumParcGer, parcela.TipoParc,
                                                                EnumeradoresVenda.StatusPedidoRecebimentoCartao.RecebidoParcial, CInt(DTOAssistenteRecebimento.NumeroPedido))

                        AtualizarValorParcelaRecebidaParcialDoPedido(DTOAssistenteRecebimento.Empresa, parcela.Obra, parcela.NumVenda, parcela.NumParc,
                                                                    parcela.NumParcGer, parcela.TipoParc, parcela.ValorLiquidoRecebido, CInt(DTOAssistenteRecebimento.NumeroPedido))


                    End If

                End If
            Next

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Sets ValorReajustado_pr on one receipt order row, matched by the full installment key and
    ''' the order number. Str formats the Double with a period as the decimal separator whatever the
    ''' current culture, so the SQL literal stays numeric. Text keys have their single quotes
    ''' doubled before they are placed inside quotes.
    ''' </summary>
    Private Sub AtualizarValorParcelaRecebidaParcialDoPedido(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer, ByVal numParc As Integer,
                                                            ByVal numParcGer As Integer, ByVal tipoParc As String, ByVal valorRecebido As Double, ByVal numeroPedido As Integer)
        Try

            Dim sql As New System.Text.StringBuilder()
            With sql
                .AppendLine(" UPDATE PedidosRecebimento ")
                ' Str also adds a leading space for non-negative values, which is harmless inside
                ' the SQL text.
                .Append("       SET ValorReajustado_pr = ").AppendLine(Str(valorRecebido))
                .Append("     WHERE Empresa_pr = ").AppendLine(CStr(empresa))
                .Append("     AND Obra_pr = '").Append(Replace(obra, "'", "''")).AppendLine("'")
                .Append("     AND NumVend_pr = ").AppendLine(CStr(numVenda))
                .Append("     AND NumParc_pr = ").AppendLine(CStr(numParc))
                .Append("     AND NumParcGer_pr = ").AppendLine(CStr(numParcGer))
                .Append("     AND Tipo_pr = '").Append(Replace(tipoParc, "'", "''")).AppendLine("'")
                ' The order number is the last condition, so at most the rows of this one order
                ' are changed.
                .Append("     AND NumPedido_pr =  ").Append(numeroPedido)

            End With
            ' The repository object is only a carrier for ExecuteSql; Using disposes it right
            ' after the statement runs.
            Using pr As New PedidosRecebimento
                pr.ExecuteSql(sql.ToString)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Grava o valor recebido como Pedido de Recebimento
    ''' </summary>
    ''' <param name="origem">
    ''' 0 - Origem Venda - não é alterado conteúdo algum
    '''  - Origem Preposta - Altera o numero da parcela com o conteúdo da proposta </param>
    ''' INC: MSBR-5165
    Private Sub GravarPedidoRecebimentoParcelaParcial(ByVal novaParcela As DTORecebimentoParcela, ByVal empresa As Integer, ByVal novoValorPrincipal As Double, ByVal parcela As DTORecebimentoParcela, ByVal numeroPedido As Integer, ByVal origem As Byte)
        ' Copies the original installment's receipt order row into a new row for the remainder.
        ' The copy gets the remainder's numbers and due date, the new principal as its value,
        ' status 0, no discount and the given origin. If the original has no order row, nothing is
        ' inserted.
        Dim pedidosRecebimento As New PedidosRecebimento
        Dim gerPedidoRecebimentoCartao As New GerPedidoRecebimentoCartao
        Dim novoPedido As New PedidosRecebimentoInfo
        Try

            pedidosRecebimento = gerPedidoRecebimentoCartao.BuscarPedidosDeRecebimentoChaveParcela(empresa, parcela.Obra, parcela.NumVenda, parcela.NumParc, parcela.NumParcGer, parcela.TipoParc, numeroPedido)

            ' Checking EOF avoids reading row data when the order lookup returned nothing.
            If Not pedidosRecebimento.DefaultView.EOF Then
                novoPedido = pedidosRecebimento.GetInfoData()
                novoPedido.NumParc_pr = novaParcela.NumParc
                novoPedido.NumParcGer_pr = novaParcela.NumParcGer
                novoPedido.ValorReajustado_pr = novoValorPrincipal
                novoPedido.DataVenc_pr = novaParcela.DataVencimento
                novoPedido.Status_pr = 0
                novoPedido.ValorDesc_pr = 0
                ' Origin 0 maps to Venda; any other value maps to Proposta.
                novoPedido.Origem_pr = CByte(IIf(origem = 0, EnumeradoresVenda.OrigemRecebimento.Venda, EnumeradoresVenda.OrigemRecebimento.Proposta))
                pedidosRecebimento.Insert(novoPedido)

            End If
        Catch ex As Exception
            Throw

        End Try

    End Sub


    'Insere a nova parcela (Gerada a partir de um recebimento parcial), no caso de a parcela anterior estiver vinculada a uma securitização,
    'é necessário que insira essa nova(s) parcela(s) na tabela de SecuritizacaoParcelaVenda para que possa exibir no relatório de securitização
    Public Sub VinculaNovaParcelaSecuritizacao(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer, ByVal numParc As Integer,
                                               ByVal tipoParc As String, ByVal numParcGer As Integer, ByVal usuarioLogado As String,
                                               ByVal novaParcela As Integer, ByVal novaParcGer As Integer, ByVal novoTipoParc As String)

        ' Builds an INSERT ... SELECT that copies every securitization row of the original
        ' installment, keeping the securitization number, empresa, obra and sale, and replacing
        ' type, numbers, user and timestamp. Because rows are copied only when they exist, the
        ' caller can run it whether or not the original is securitized.
        Dim sqlSecur As New SecuritizacaoParcelaVenda
        Dim sql As New StringBuilder
        Try
            With sql
                .Append(" INSERT INTO " & sqlSecur.QuerySource & " (")
                .Append("NumSec_parven" & ", ")
                .Append("Empresa_parven" & ", ")
                .Append("Obra_parven" & ", ")
                .Append("NumVend_parven" & ", ")
                .Append("TipoParc_parven" & ", ")
                .Append("NumParc_parven" & ", ")
                .Append("NumParcGer_parven" & ", ")
                .Append("UsrCad_parver" & ", ")
                .Append("DataCad_parven" & " )")
                .Append(" SELECT ")
                .Append("NumSec_parven" & ", ")
                .Append("Empresa_parven" & ", ")
                .Append("Obra_parven" & ", ")
                .Append("NumVend_parven" & ", ")
                ' The new type, user and numbers are written as literals into the SELECT list, so
                ' each copied row gets the same values.
                .Append("'" & Replace(novoTipoParc, "'", "''") & "', ")
                .Append(novaParcela & ", ")
                .Append(novaParcGer & ", ")
                .Append("'" & Replace(usuarioLogado, "'", "''") & "', ")
                ' The registration time comes from the local clock, formatted month/day/year, and
                ' is placed in the SQL as a literal.
                .Append("'" & Date.Now.ToString("MM/dd/yyyy HH:mm:ss") & "' ")
                .Append(" FROM " + sqlSecur.QuerySource & " WHERE ")
                .Append("Empresa_parven" & " = " & empresa & " AND ")
                .Append("Obra_parven" & " = '" & Replace(obra, "'", "''") & "' AND ")
                .Append("NumVend_parven" & " = " & numVenda & " AND ")
                .Append("NumParc_parven" & " = " & numParc & " AND ")
                .Append("NumParcGer_parven" & " = " & numParcGer & " AND ")
                ' The WHERE clause matches the original installment by its full key, including
                ' type.
                .Append("TipoParc_parven" & " = '" & Replace(tipoParc, "'", "''") & "'")

            End With

            'executa o SQL 
            sqlSecur.ExecuteSql(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Vincula a nova parcela a Custa Cp
    ''' </summary>
    ''' <remarks>MSBR-11655 velho #</remarks>
    Public Sub NovoVinculoRepasseAluguel(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer, ByVal numParc As Integer, ByVal tipoParc As String, ByVal numParcGer As Integer, ByVal numParcNew As Integer, ByVal numParcGerNew As Integer, ByVal novoTipoParc As String)

        ' Reads the pass-through link rows of the original installment. When any exist, it inserts
        ' one new link for the remainder, with the new numbers and type and with four link fields
        ' copied from the current row of the lookup. Only one link is created, even if the
        ' original had several rows.
        Dim sqlParcRepasse As New CustasProprietarioContasReceber
        Dim sqlParcRepasseInfo As New CustasProprietarioContasReceberInfo
        Try
            sqlParcRepasse = BucarCustasProprietarioContasReceber(empresa, obra, numVenda, numParc, numParcGer, tipoParc)

            ' RowCount guards the insert; with no link on the original, nothing is written.
            If sqlParcRepasse.RowCount > 0 Then

                If Not sqlParcRepasse.DefaultView.EOF Then
                    sqlParcRepasseInfo.EmpresaCpd_cpcr = CShort(empresa)
                    sqlParcRepasseInfo.Obra_cpcr = obra
                    sqlParcRepasseInfo.NumVend_cpcr = numVenda
                    sqlParcRepasseInfo.TipoPar_cpcr = novoTipoParc
                    sqlParcRepasseInfo.NumParc_cpcr = numParcNew
                    sqlParcRepasseInfo.NumParcGer_cpcr = numParcGerNew
                    ' These fields come from the object's current row, which right after loading
                    ' is the first row returned.
                    sqlParcRepasseInfo.ProdCpd_cpcr = sqlParcRepasse.ProdCpd_cpcr
                    sqlParcRepasseInfo.NumPerCpd_cpcr = sqlParcRepasse.NumPerCpd_cpcr
                    sqlParcRepasseInfo.CodPesCpd_cpcr = sqlParcRepasse.CodPesCpd_cpcr
                    sqlParcRepasseInfo.NumCpd_cpcr = sqlParcRepasse.NumCpd_cpcr
                End If
                sqlParcRepasse.Insert(sqlParcRepasseInfo)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
End Namespace
