' Compares an original and an altered copy of a construction plan, held in the shared lists
' listaOriginalCompPl, listaAlteradaCompPl and listaDiferencaCompPl, and turns the differences
' into approval requests or rows kept for a direct save. GravarPlanejamento and
' PrepararListaGravarPlanejamento first diff the two plans and then classify each changed row by
' its ControleItemServPL value. Uncontrolled rows (value 0) go to _listaAlterarPlanejamento, and a
' grouped copy goes to _listaAlterarPlanejamentoServicoAgrup. In GravarPlanejamento, controlled
' rows (value 1) go to GravarSolicitacaoAprovacao, which inserts a pending request header, then
' one item per qualifying row with its quantity, coefficient and price deltas, then the summed
' cost impact. GravarPlanejamentoObra and CountListaItensControlado reuse the classification left
' by an earlier preparation instead of recomputing it.
Imports UAU.Interfaces.Infra
Imports UAU.Interfaces.Infra.SolicitacaoPlanejamento
Imports Talledex.UAU.Comp.SolicitacaoPlanejamento.Classes
Imports UAU.Dal.Interfaces
Imports Talledex.UAU.Repositorio
Imports UAU.Dal.Contracts
Imports UAU.Injector

Partial Public Class GerAprovacaoPlanejamento

#Region "Atributos"
#End Region

#Region "Propriedades"

#End Region

#Region "Métodos"

    ''' <summary>
    ''' Returns 1 when a change to the root item's planned cost in the month of infoInsPl needs
    ''' approval, otherwise 0. Rows whose ControleItemServPL is 1 trigger on any difference between
    ''' original and altered cost. Rows with 2 trigger only on an increase, so a cost going from 500
    ''' to 400 gives 0 while 400 to 500 gives 1. Other control values are ignored, an empty row list
    ''' yields 0, and the first triggering row ends the loop.
    ''' </summary>
    Public Function IdentificarTipoControleDosItensNoPlanejamentoPorInsumo(infoInsPl As PlanejamentoModelo, codItemRaiz As String) As Byte
        Try
            Dim listaItemPlanejamento As New List(Of PlanejamentoModelo)
            Dim retornoTipoAcao As Byte = 0
            ' Candidate rows are taken from the altered plan, listaAlteradaCompPl, not from the
            ' original one.
            listaItemPlanejamento.AddRange(ConsultarItemOuServicoEmListaPlanejamentoItemServicoPorCodRaizItem(infoInsPl, codItemRaiz, listaAlteradaCompPl, "-1"))
            For Each item In listaItemPlanejamento
                If item.ControleItemServPL = 1 Then
                    ' Both costs are looked up by codItemRaiz and month only, so every row of the
                    ' same control type compares the same two totals; the row only decides which
                    ' rule applies.
                    Dim custoCompPlanejadoOriginal As Double = ConsultarCustoPlanejamentoPorItemPlanejamento(codItemRaiz,
                                                                                                             infoInsPl.MesPl,
                                                                                                             listaOriginalCompPl)
                    Dim custoCompPlanejadoAlterado As Double = ConsultarCustoPlanejamentoPorItemPlanejamento(codItemRaiz,
                                                                                                             infoInsPl.MesPl,
                                                                                                             listaAlteradaCompPl)
                    If custoCompPlanejadoOriginal <> custoCompPlanejadoAlterado Then
                        retornoTipoAcao = 1
                        Return retornoTipoAcao
                    End If
                ElseIf item.ControleItemServPL = 2 Then
                    Dim custoCompPlanejadoOriginal As Double = ConsultarCustoPlanejamentoPorItemPlanejamento(codItemRaiz,
                                                                                                             infoInsPl.MesPl,
                                                                                                             listaOriginalCompPl)
                    Dim custoCompPlanejadoAlterado As Double = ConsultarCustoPlanejamentoPorItemPlanejamento(codItemRaiz,
                                                                                                             infoInsPl.MesPl,
                                                                                                             listaAlteradaCompPl)
                    ' A positive difference means the altered plan costs more than the original;
                    ' an equal or lower cost leaves the result at 0 and the loop continues.
                    If custoCompPlanejadoAlterado - custoCompPlanejadoOriginal > 0 Then
                        retornoTipoAcao = 1
                        Return retornoTipoAcao
                    End If
                End If
            Next
            Return retornoTipoAcao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same decision as the item version, but limited to service rows under the root item whose
    ''' CompPl equals codServValidar. A control-1 row returns at once: 1 on any cost difference, 0
    ''' otherwise. A control-2 row only sets 1 on an increase and lets the loop go on, so a later
    ''' control-1 row still decides the result, for example turning it back to 0 when the costs are
    ''' equal. No matching row yields 0.
    ''' </summary>
    Public Function IdentificarTipoControleDosServicosNoPlanejamentoPorInsumo(infoInsPl As PlanejamentoModelo, codItemRaiz As String, codServValidar As String) As Byte
        Try
            Dim listaServValidos As New List(Of PlanejamentoModelo)
            Dim listaServValidosDaAmarracao As New List(Of PlanejamentoModelo)
            Dim retornoTipoAcao As Byte = 0
            listaServValidos.AddRange(ConsultarServicoEmListaPlanejamentoPorCodRaizItem(infoInsPl, codItemRaiz, listaAlteradaCompPl))

            ' Keeps only rows of the service being validated, compared by exact string equality.
            listaServValidosDaAmarracao.AddRange((From item As PlanejamentoModelo In listaServValidos
                                                  Where item.CompPl = codServValidar
                                                  Select item))
            If listaServValidosDaAmarracao.Count > 0 Then
                For Each item In listaServValidosDaAmarracao
                    If item.ControleItemServPL = 1 Then
                        Dim custoCompPlanejadoOriginal As Double = ConsultarCustoPlanejamentoPorItemPlanejamento(codItemRaiz,
                                                                                                             infoInsPl.MesPl,
                                                                                                             listaOriginalCompPl)
                        Dim custoCompPlanejadoAlterado As Double = ConsultarCustoPlanejamentoPorItemPlanejamento(codItemRaiz,
                                                                                                                 infoInsPl.MesPl,
                                                                                                                 listaAlteradaCompPl)
                        If custoCompPlanejadoOriginal <> custoCompPlanejadoAlterado Then
                            retornoTipoAcao = 1
                        Else
                            retornoTipoAcao = 0
                        End If
                        ' Returns inside the loop, so later rows of the same service are not
                        ' examined.
                        Return retornoTipoAcao
                    ElseIf item.ControleItemServPL = 2 Then
                        Dim custoCompPlanejadoOriginal As Double = ConsultarCustoPlanejamentoPorItemPlanejamento(codItemRaiz,
                                                                                                                 infoInsPl.MesPl,
                                                                                                                 listaOriginalCompPl)
                        Dim custoCompPlanejadoAlterado As Double = ConsultarCustoPlanejamentoPorItemPlanejamento(codItemRaiz,
                                                                                                                 infoInsPl.MesPl,
                                                                                                                 listaAlteradaCompPl)
                        ' Unlike the control-1 branch this does not return, and a decrease leaves
                        ' any earlier result in place.
                        If custoCompPlanejadoAlterado - custoCompPlanejadoOriginal > 0 Then
                            retornoTipoAcao = 1
                        End If
                    End If
                Next
            End If
            Return retornoTipoAcao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters listaDiferencaCompPl by control value; GravarPlanejamento calls it with 1 for
    ''' controlled rows and 0 for uncontrolled ones. The result is a new list, but its elements are
    ''' the same objects as in listaDiferencaCompPl, so changing one changes the shared row.
    ''' </summary>
    Private Function ConsultarListaItemServico(controleItemServ As Byte) As List(Of PlanejamentoModelo)
        Try
            Dim listaItemServGravarRet As New List(Of PlanejamentoModelo)
            listaItemServGravarRet.AddRange(From list In listaDiferencaCompPl
                                            Where list.ControleItemServPL = controleItemServ
                                            Select list)
            Return listaItemServGravarRet
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Collapses listaDiferencaCompPl to one row per distinct mix of company, work, product,
    ''' contract, item, service, month, previous and altered service quantity and control value.
    ''' Rows that differ only in input, price or coefficient merge, so two inputs of one service
    ''' with equal quantities give a single row. The new rows carry only these key fields, leaving
    ''' input, price and coefficient at their defaults. Because the control value is part of the
    ''' key, each group keeps its own.
    ''' </summary>
    Private Function ConsultarListaServicoAgrupadoPorTipoControle(controleItemServ As Byte) As List(Of PlanejamentoModelo)
        Try

            Dim listaServAgrupDaListaAlterada As New List(Of PlanejamentoModelo)
            listaServAgrupDaListaAlterada = listaDiferencaCompPl.GroupBy(Function(o) New With {Key .Empresa = o.EmpresaPl,
                                                                                              Key .Obra = o.ObraPl,
                                                                                              Key .Produto = o.ProdutoPl,
                                                                                              Key .Contrato = o.ContratoPl,
                                                                                              Key .Item = o.ItemPl,
                                                                                              Key .Servico = o.CompPl,
                                                                                              Key .Mes = o.MesPl,
                                                                                              Key .QtdeAnt = o.QtdeServAnterior,
                                                                                              Key .QtdeAlter = o.QuantidadeServPL,
                                                                                              Key .Controle = o.ControleItemServPL}).
                                                                Select(Function(x) New PlanejamentoModelo With {.EmpresaPl = x.Key.Empresa,
                                                                                                                .ObraPl = x.Key.Obra,
                                                                                                                .ProdutoPl = x.Key.Produto,
                                                                                                                .ContratoPl = x.Key.Contrato,
                                                                                                                .ItemPl = x.Key.Item,
                                                                                                                .CompPl = x.Key.Servico,
                                                                                                                .MesPl = x.Key.Mes,
                                                                                                                .QtdeServAnterior = x.Key.QtdeAnt,
                                                                                                                .QuantidadeServPL = x.Key.QtdeAlter,
                                                                                                                .ControleItemServPL = x.Key.Controle}).ToList
            Return listaServAgrupDaListaAlterada
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes one approval request for the given rows: a pending header, then one item per row with
    ''' an input and positive quantity, coefficient and price, then the header again with the summed
    ''' cost impact. The optional quote, contract and installment arguments reach the header only
    ''' when their key is above zero. An empty array returns success without writing anything. The
    ''' header is inserted first because every item needs the request number read back after it.
    ''' </summary>
    Private Function GravarSolicitacaoAprovacao(Empresa As Integer,
                                                Obra As String,
                                                Usuario As String,
                                                listaPlanejamentoAlterado() As PlanejamentoModelo,
                                                OrigemSolicitacao As Integer,
                                                Optional cotacao As Integer = 0,
                                                Optional fornecedor As Integer = 0,
                                                Optional simulacao As Integer = 0,
                                                Optional justificativa As String = "",
                                                Optional numContrato As Integer = 0,
                                                Optional processo As Integer = 0,
                                                Optional parcela As Short = 0) As ResultadoExecucao

        Try
            Dim solicitacaoAprovacaoPLInfo As New SolicitacaoAprovacaoPlanejamentoInfo
            Dim itensSolicitacaoAprovacaoPLInfo As New ItensSolicitacaoAprovacaoPlanejamentoInfo
            Dim resultadoExecucao As New ResultadoExecucao
            Dim ValorSolic As Double = 0
            Dim CustoTotal As New Repositorio.CompIns  'objeto das linhas da obra, onde tem o custo total de cada linha
            Dim rs As UAUADODB.Recordset
            Dim SQL As String
            Dim numSap As Integer = 0
            Dim listaBuscar As List(Of PlanejamentoModelo)
            Dim CustoPlSolic As Double = 0
            Dim CustoPlOriginal As Double = 0
            Dim CustoTotalSAP As Double = 0
            Dim QtdeCons As Double = 0
            Dim CoefCons As Double = 0
            Dim PrecoCons As Double = 0

            ' Starts as a failure; each later path either returns a data-layer result or sets the
            ' outcome explicitly.
            resultadoExecucao.Sucesso = False
            'Para evitar gravar uma solicitação sem nenhum item controlado.
            If listaPlanejamentoAlterado.Count = 0 Then
                ' Success with an empty message marks this case; GravarPlanejamento and
                ' GravarPlanejamentoObra then add their own message when there were no controlled
                ' rows.
                resultadoExecucao.Sucesso = True
                Return resultadoExecucao
            End If
            solicitacaoAprovacaoPLInfo.Empresa_sap = Empresa
            solicitacaoAprovacaoPLInfo.Obra_sap = Obra
            solicitacaoAprovacaoPLInfo.Origem_sap = OrigemSolicitacao
            ' Every new request starts pending with zero impact; the real impact is written only
            ' after all items are inserted.
            solicitacaoAprovacaoPLInfo.StatusAprovacao_sap = TipoStatusAprovacao.Pendente
            solicitacaoAprovacaoPLInfo.ValorImpactoCustoObra_sap = 0
            solicitacaoAprovacaoPLInfo.UsrCad_sap = Usuario
            solicitacaoAprovacaoPLInfo.DataCad_sap = Date.Now
            ' A justification made only of spaces is not stored.
            If justificativa.Trim <> "" Then
                solicitacaoAprovacaoPLInfo.Justificativa_sap = justificativa
            End If

            ' Supplier and simulation are stored only together with a quote number above zero.
            If cotacao > 0 Then
                solicitacaoAprovacaoPLInfo.NumCot_sap = cotacao
                solicitacaoAprovacaoPLInfo.CodForn_sap = fornecedor
                solicitacaoAprovacaoPLInfo.NumSimu_sap = simulacao
            End If

            If numContrato > 0 Then
                solicitacaoAprovacaoPLInfo.NumContrato_sap = numContrato
            End If

            ' The process number is tied to the installment: it is stored only when parcela is
            ' above zero, whatever processo holds.
            If parcela > 0 Then
                solicitacaoAprovacaoPLInfo.NumProc_sap = processo
                solicitacaoAprovacaoPLInfo.NumParc_sap = parcela
            End If
            ' If the header insert fails, its result is returned and no items are written.
            resultadoExecucao = Me.InserirSolicitacaoAprovacaoPlanejamento(solicitacaoAprovacaoPLInfo)
            If Not resultadoExecucao.Sucesso Then
                Return resultadoExecucao
            End If
            ' The request number is taken as the highest code after the insert, on the assumption
            ' that it belongs to the header just written; every item below is linked to it.
            numSap = Me.getMaxCodigoSolicitacao()

            For Each ItemServAlterado In listaPlanejamentoAlterado
                listaBuscar = New List(Of PlanejamentoModelo)
                ' Looks in the original plan for the same row, matching all eight keys including
                ' input and month, to use as the baseline.
                listaBuscar.AddRange((From lista3 In listaOriginalCompPl
                                      Where lista3.EmpresaPl = ItemServAlterado.EmpresaPl AndAlso
                                            lista3.ObraPl = ItemServAlterado.ObraPl AndAlso
                                            lista3.ProdutoPl = ItemServAlterado.ProdutoPl AndAlso
                                            lista3.ContratoPl = ItemServAlterado.ContratoPl AndAlso
                                            lista3.ItemPl = ItemServAlterado.ItemPl AndAlso
                                            lista3.CompPl = ItemServAlterado.CompPl AndAlso
                                            lista3.InsumoPl = ItemServAlterado.InsumoPl AndAlso
                                            lista3.MesPl = ItemServAlterado.MesPl
                                      Select New PlanejamentoModelo With {.EmpresaPl = lista3.EmpresaPl,
                                                                          .ObraPl = lista3.ObraPl,
                                                                          .ProdutoPl = lista3.ProdutoPl,
                                                                          .ContratoPl = lista3.ContratoPl,
                                                                          .ItemPl = lista3.ItemPl,
                                                                          .CompPl = lista3.CompPl,
                                                                          .MesPl = lista3.MesPl,
                                                                          .QtdeServAnterior = lista3.QtdeServAnterior,
                                                                          .QuantidadeServPL = lista3.QuantidadeServPL,
                                                                          .PrecoAnterior = lista3.PrecoAnterior,
                                                                          .PrecoInsumoPL = lista3.PrecoInsumoPL,
                                                                          .CoefAnterior = lista3.CoefAnterior,
                                                                          .QtdeInsumoPL = lista3.QtdeInsumoPL}))
                ' When the row exists in the original plan, its planned quantity, coefficient and
                ' price are the baseline; otherwise the row's own previous values are used. If
                ' several rows match, only the first is read.
                If listaBuscar.Count > 0 Then
                    QtdeCons = listaBuscar(0).QuantidadeServPL
                    CoefCons = listaBuscar(0).QtdeInsumoPL
                    PrecoCons = listaBuscar(0).PrecoInsumoPL
                Else
                    QtdeCons = ItemServAlterado.QtdeServAnterior
                    CoefCons = ItemServAlterado.CoefAnterior
                    PrecoCons = ItemServAlterado.PrecoAnterior
                End If
                ' Because = binds tighter than Not, the first test means the input code is not
                ' empty. And does not short-circuit, so all four tests run. The sums reject a row
                ' whose baseline plus new value is not positive, such as an input with zero
                ' quantity both before and now.
                If Not ItemServAlterado.InsumoPl = "" And
                   ItemServAlterado.QtdeInsumoPL + CoefCons > 0 And
                   ItemServAlterado.PrecoInsumoPL + PrecoCons > 0 And
                   ItemServAlterado.QuantidadeServPL + QtdeCons > 0 Then
                    ' Sums the current total cost of this exact row from VwCalculoCusto, and
                    ' COALESCE returns 0 when nothing matches. Text keys have single quotes
                    ' doubled, numeric keys are concatenated directly, and the month is parsed
                    ' with the current culture and sent as MM/dd/yyyy, so MesPl must parse as a
                    ' date.
                    SQL = " SELECT COALESCE(SUM(CustoTotal), 0) AS CustoTotal " &
                      "FROM VwCalculoCusto  " &
                      "WHERE Empresa_cins = " & ItemServAlterado.EmpresaPl &
                      " AND Obra_cins = '" & Replace(ItemServAlterado.ObraPl, "'", "''") & "' " &
                      " AND Prod_cins = " & ItemServAlterado.ProdutoPl &
                      " AND Contrato_cins = " & ItemServAlterado.ContratoPl &
                      " AND Item_cins = '" & Replace(ItemServAlterado.ItemPl, "'", "''") & "' " &
                      " AND Serv_plt = '" & Replace(ItemServAlterado.CompPl, "'", "''") & "' " &
                      " AND Ins_cins = '" & Replace(ItemServAlterado.InsumoPl, "'", "''") & "' " &
                      " AND Mes_pls = '" & Date.Parse(ItemServAlterado.MesPl).ToString("MM/dd/yyyy") & "' "
                    ' The query result is read on the next lines through its CustoTotal column,
                    ' which COALESCE keeps from being NULL.
                    rs = CustoTotal.LoadSqlRecordset(SQL)
                    '-------------------preenchimento de itens---------------------' 
                    itensSolicitacaoAprovacaoPLInfo = New ItensSolicitacaoAprovacaoPlanejamentoInfo
                    itensSolicitacaoAprovacaoPLInfo.Empresa_isap = ItemServAlterado.EmpresaPl
                    itensSolicitacaoAprovacaoPLInfo.Obra_isap = ItemServAlterado.ObraPl
                    itensSolicitacaoAprovacaoPLInfo.PLMes_isap = ItemServAlterado.MesPl
                    itensSolicitacaoAprovacaoPLInfo.Ins_isap = ItemServAlterado.InsumoPl
                    itensSolicitacaoAprovacaoPLInfo.Item_isap = ItemServAlterado.ItemPl
                    itensSolicitacaoAprovacaoPLInfo.Comp_isap = ItemServAlterado.CompPl
                    itensSolicitacaoAprovacaoPLInfo.Prod_isap = ItemServAlterado.ProdutoPl
                    itensSolicitacaoAprovacaoPLInfo.Contrato_isap = ItemServAlterado.ContratoPl
                    itensSolicitacaoAprovacaoPLInfo.NumSap_isap = numSap
                    itensSolicitacaoAprovacaoPLInfo.TotalPlanejado_isap = CType(rs.Fields("CustoTotal").Value, Double)
                    ' The balance and all approved amounts start at zero and are filled only when
                    ' the request is answered.
                    itensSolicitacaoAprovacaoPLInfo.SaldoPlanejado_isap = 0
                    itensSolicitacaoAprovacaoPLInfo.ValorAprovado_isap = 0
                    itensSolicitacaoAprovacaoPLInfo.QdadeAnterior_isap = QtdeCons
                    ' Stored as a delta, altered minus baseline: a baseline of 10 and an altered
                    ' quantity of 12 give 2.
                    itensSolicitacaoAprovacaoPLInfo.QdadeSolicitada_isap = ItemServAlterado.QuantidadeServPL - itensSolicitacaoAprovacaoPLInfo.QdadeAnterior_isap
                    itensSolicitacaoAprovacaoPLInfo.QdadeAprovada_isap = 0
                    itensSolicitacaoAprovacaoPLInfo.CoefAnterior_isap = CoefCons
                    ' The coefficient is also a delta, so the baseline plus this value equals the
                    ' altered coefficient.
                    itensSolicitacaoAprovacaoPLInfo.CoefSolicitado_isap = ItemServAlterado.QtdeInsumoPL - itensSolicitacaoAprovacaoPLInfo.CoefAnterior_isap
                    itensSolicitacaoAprovacaoPLInfo.CoefAprovado_isap = 0
                    itensSolicitacaoAprovacaoPLInfo.PrecoAnterior_isap = PrecoCons
                    ' Same delta rule for price: a baseline of 5 and an altered price of 6 store
                    ' 1.
                    itensSolicitacaoAprovacaoPLInfo.PrecoSolicitado_isap = ItemServAlterado.PrecoInsumoPL - itensSolicitacaoAprovacaoPLInfo.PrecoAnterior_isap
                    itensSolicitacaoAprovacaoPLInfo.PrecoAprovado_isap = 0

                    ' Baseline plus delta rebuilds each altered value, so this is the altered
                    ' quantity × coefficient × price. Example: a baseline of 10 × 2 × 5 = 100
                    ' against an altered 12 × 2 × 6 = 144 stores an impact of 44.
                    CustoPlSolic = (itensSolicitacaoAprovacaoPLInfo.QdadeAnterior_isap + itensSolicitacaoAprovacaoPLInfo.QdadeSolicitada_isap) * (itensSolicitacaoAprovacaoPLInfo.CoefAnterior_isap + itensSolicitacaoAprovacaoPLInfo.CoefSolicitado_isap) * (itensSolicitacaoAprovacaoPLInfo.PrecoAnterior_isap + itensSolicitacaoAprovacaoPLInfo.PrecoSolicitado_isap) 'novo custo do item
                    CustoPlOriginal = itensSolicitacaoAprovacaoPLInfo.QdadeAnterior_isap * itensSolicitacaoAprovacaoPLInfo.CoefAnterior_isap * itensSolicitacaoAprovacaoPLInfo.PrecoAnterior_isap  'custo planejado original quando mudar
                    CustoTotalSAP = CustoPlSolic - CustoPlOriginal  '--valor impacto do cutso, ou seja, quanto ta aumentando
                    itensSolicitacaoAprovacaoPLInfo.ValorSolicitado_isap = CustoTotalSAP
                    itensSolicitacaoAprovacaoPLInfo.ReajusteSolicitacao_isap = False
                    itensSolicitacaoAprovacaoPLInfo.SelecaoAprovacao_isap = 0

                    'valor de impacto de planejamento pode dar valores positivos ou negativos
                    ValorSolic = ValorSolic + itensSolicitacaoAprovacaoPLInfo.ValorSolicitado_isap
                    ' Each insert replaces resultadoExecucao. A failed insert is returned to the
                    ' caller at once.
                    resultadoExecucao = Me.InserirItensSolicitacaoAprovacaoPlanejamento(itensSolicitacaoAprovacaoPLInfo)
                    If Not resultadoExecucao.Sucesso Then
                        Return resultadoExecucao
                    End If
                End If
            Next
            ' When no row passed the filter, the object created at the top is still the one held,
            ' so its NumSap_isap is compared with 0 and the request is reported as having no
            ' inserted items.
            If Not itensSolicitacaoAprovacaoPLInfo Is Nothing Then
                If itensSolicitacaoAprovacaoPLInfo.NumSap_isap <> 0 Then
                    ' The accumulated impact, e.g. +44 and −10 giving 34, is saved on the header.
                    solicitacaoAprovacaoPLInfo.ValorImpactoCustoObra_sap = ValorSolic
                    resultadoExecucao = Me.AlterarSolicitacaoAprovacaoPlanejamento(solicitacaoAprovacaoPLInfo)
                Else
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Não houve registros inseridos."
                    Return resultadoExecucao
                End If
            Else
                resultadoExecucao.Sucesso = False
                resultadoExecucao.Mensagem = "Não houve registros inseridos."
                Return resultadoExecucao
            End If
            ' This path ends with Sucesso set to True after the header update.
            resultadoExecucao.Sucesso = True
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Full save of a plan edit: diff the plans, classify the changed rows, keep uncontrolled rows
    ''' apart, and send controlled rows to an approval request with the given justification. With no
    ''' differences it returns Sucesso False with no message. In that case _listaAlterarPlanejamento
    ''' has been cleared, but _listaAlterarPlanejamentoServicoAgrup keeps its previous contents.
    ''' </summary>
    Public Function GravarPlanejamento(codEmpresa As Integer,
                                       codObra As String,
                                       codUsuario As String,
                                       OrigemSolicitacao As Integer,
                                       Optional justificativa As String = "") As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim listaNaoControlada As List(Of PlanejamentoModelo)
            Dim listaControlada As List(Of PlanejamentoModelo)
            Dim listaAlterarPlanejamento As New List(Of PlanejamentoModelo)
            Dim listaAlterarPlanejamentoServicoAgrup As New List(Of PlanejamentoModelo)
            resultadoExecucao.Sucesso = False
            ' Cleared first, so a run with no differences does not leave the previous uncontrolled
            ' rows behind.
            Me._listaAlterarPlanejamento = Nothing
            listaAlterarPlanejamento = CompararListaOriginalComListaAlterada()
            If listaAlterarPlanejamento.Count = 0 Then
                Return resultadoExecucao
            End If
            ' Runs before the filters below, which read listaDiferencaCompPl.
            DefinirItemServicoControladoDeNaoControlado(listaAlterarPlanejamento)
            listaControlada = ConsultarListaItemServico(1)

            listaNaoControlada = ConsultarListaItemServico(0)
            ' Uncontrolled rows are exposed as arrays through the shared fields and are not part
            ' of the approval request.
            _listaAlterarPlanejamento = listaNaoControlada.ToArray
            listaAlterarPlanejamentoServicoAgrup = ConsultarListaServicoAgrupadoPorTipoControle(0)
            _listaAlterarPlanejamentoServicoAgrup = listaAlterarPlanejamentoServicoAgrup.ToArray
            resultadoExecucao = Me.GravarSolicitacaoAprovacao(codEmpresa,
                                                              codObra,
                                                              codUsuario,
                                                              listaControlada.ToArray,
                                                              OrigemSolicitacao,
                                                              justificativa:=justificativa)
            ' GravarSolicitacaoAprovacao leaves the message empty when given no rows, so this
            ' replaces that silent success with an explanation. And evaluates both sides, and in
            ' Visual Basic a Nothing message also compares equal to "".
            If resultadoExecucao.Mensagem = "" And listaControlada.Count = 0 Then 'Este tipo de mensagem refere-se ao GravarSolicitacaoAprovacao. Não existe registro controlado.
                resultadoExecucao.Mensagem = "Não existe registro controlado."
            End If
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Does the diff and classification of GravarPlanejamento without writing a request, leaving
    ''' listaDiferencaCompPl ready for GravarPlanejamentoObra and CountListaItensControlado. Returns
    ''' Sucesso True only when differences exist.
    ''' </summary>
    Public Function PrepararListaGravarPlanejamento() As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim listaNaoControlada As List(Of PlanejamentoModelo)
        Dim listaAlterarPlanejamento As New List(Of PlanejamentoModelo)
        Dim listaAlterarPlanejamentoServicoAgrup As New List(Of PlanejamentoModelo)
        Try
            resultadoExecucao.Sucesso = False
            ' Cleared before the diff, so a run with no differences exposes no stale uncontrolled
            ' rows.
            Me._listaAlterarPlanejamento = Nothing
            listaAlterarPlanejamento = CompararListaOriginalComListaAlterada()
            If listaAlterarPlanejamento.Count = 0 Then

                Return resultadoExecucao
            End If
            DefinirItemServicoControladoDeNaoControlado(listaAlterarPlanejamento)
            listaNaoControlada = ConsultarListaItemServico(0)

            Me._listaAlterarPlanejamento = listaNaoControlada.ToArray
            listaAlterarPlanejamentoServicoAgrup = ConsultarListaServicoAgrupadoPorTipoControle(0)
            Me._listaAlterarPlanejamentoServicoAgrup = listaAlterarPlanejamentoServicoAgrup.ToArray


            resultadoExecucao.Sucesso = True
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Second half of the split save: writes the approval request for controlled rows already
    ''' classified in listaDiferencaCompPl. A preparation such as PrepararListaGravarPlanejamento
    ''' must therefore run first, because the plans are not diffed again here.
    ''' </summary>
    Public Function GravarPlanejamentoObra(codEmpresa As Integer,
                                           codObra As String,
                                           codUsuario As String,
                                           OrigemSolicitacao As Integer,
                                           Optional justificativa As String = "") As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim listaControlada As New List(Of PlanejamentoModelo)
            listaControlada = ConsultarListaItemServico(1)

            resultadoExecucao = Me.GravarSolicitacaoAprovacao(codEmpresa,
                                                              codObra,
                                                              codUsuario,
                                                              listaControlada.ToArray,
                                                              OrigemSolicitacao,
                                                              justificativa:=justificativa)
            ' Same rule as in GravarPlanejamento: a silent success with no controlled rows gets an
            ' explanatory message.
            If resultadoExecucao.Mensagem = "" And listaControlada.Count = 0 Then 'Este tipo de mensagem refere-se ao GravarSolicitacaoAprovacao. Não existe registro controlado.
                resultadoExecucao.Mensagem = "Não existe registro controlado."
            End If
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Counts the controlled rows from the last classification, without diffing the plans again.
    ''' </summary>
    Public Function CountListaItensControlado() As Integer
        Try
            Return ConsultarListaItemServico(1).Count
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends every changed row to an approval request, with neither the controlled/uncontrolled
    ''' split nor a justification. With no differences it returns Sucesso False with a message.
    ''' </summary>
    Public Function GravarOrcamento(codEmpresa As Integer,
                                    codObra As String,
                                    codUsuario As String,
                                    OrigemSolicitacao As Integer) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim listaAlterarPlanejamento As New List(Of PlanejamentoModelo)
            resultadoExecucao.Sucesso = False
            listaAlterarPlanejamento = CompararListaOriginalComListaAlterada()
            If listaAlterarPlanejamento.Count = 0 Then
                resultadoExecucao.AddMensagem("Não foi possivel gravar as alterações feitas no planejamento.")
                Return resultadoExecucao
            End If
            ' Because the rows are not classified, uncontrolled rows also become request items
            ' when they have an input and positive values.
            resultadoExecucao = Me.GravarSolicitacaoAprovacao(codEmpresa,
                                                             codObra,
                                                             codUsuario,
                                                             listaAlterarPlanejamento.ToArray,
                                                             OrigemSolicitacao)
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region


End Class
