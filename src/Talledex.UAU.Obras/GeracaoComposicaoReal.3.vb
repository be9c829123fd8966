' Turns approved payments and pending requests into real-composition updates for planned input
' rows (compins), mostly by queuing UPDATE commands on the shared cmdSQL batch. The cost-transfer
' entry point regenerates each flagged row through the planning object. It then reprices
' material-contract rows from pending request prices, records planning changes and collects new
' service rows, and finally runs the batch and writes the request history. The differentiation
' routines work out coefficients and prices from payment values, service quantities and stock
' issues. They carry running totals in class fields (_totalAPagar, _qtdeAplicadaAcumulada,
' _processosVinculados, _processosComEstoque) from one call to the next, so the order of the calls
' changes the prices written.
Imports UAU.Repositorio.contrato
Imports Talledex.UAU.ContratosObras.Repositorio.Constantes
Imports Talledex.UAU.ContratosObras.Negocio.Comum
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.Utilitarios
Imports Talledex.UAU.Comp.Enumeradores
Imports Talledex.UAU.Comp.Tools
Imports Talledex.UAU.Contratos.Enums
Imports Talledex.UAU.Comp.Validators
Imports Talledex.UAU.Comp.Negocios.Contratos.Repositorios
Imports Talledex.UAU.Comp.Repositorios
Imports Talledex.UAU.Comp.Services.Common
Imports Talledex.UAU.Comp.Services.Interfaces
Imports Talledex.UAU.Repositorio.pedido
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.Tools
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL.Interfaces
Imports Talledex.UAU.DAL.negocio
Imports Talledex.UAU.Comp.Negocios.Estoques.Repositorios

Partial Public Class GeracaoComposicaoReal

    ''' <summary>
    ''' Works in two phases. First each row flagged GerarCompReal goes through
    ''' GerarComposicaoRealTransfCusto, and the method returns the first failed result at once. Then
    ''' the material-contract rows are repriced in a fresh command batch that runs only when the
    ''' first phase succeeds. If no row is flagged, the result keeps the Sucesso = True set below.
    ''' </summary>
    <ComVisible(False)>
    Public Function GerarComposicaoRealPorInsumoTransfCusto(listaCompIns As List(Of DadosCompIns), listaPlanServ As List(Of DadosPlanServ), listaSiPend As List(Of SiPendInfo),
                                         ByRef listaPlanServInseridos As List(Of DadosPlanServ)) As Comp.ResultadoExecucao
        'OBS: Essa procedure será usada apenas na transferência de custo.

        Dim planejamento As New Comp.Planejamento
        Dim resultado As New Comp.ResultadoExecucao
        Dim listaCompinsAtualizadas As New List(Of DadosCompIns)


        Dim valorDaSIVinculada As Double
        Dim dadosServico As New PlanServInfo
        Dim dadosPlanServ As New DadosPlanServ

        Dim ut As New Comp.Utilitarios.CopiarObjetoUtil
        Dim gerPlanServ As New Comp.GerPlanejamento

        Dim mesAlteracao As DateTime

        Try
            ' The ByRef output list is replaced on entry, so a caller never gets rows left over
            ' from an earlier call, even when the method returns early.
            listaPlanServInseridos = New List(Of DadosPlanServ)

            resultado.Sucesso = True

            For Each linha In listaCompIns.Where(Function(x) (x.GerarCompReal))

                planejamento.IniciarPlanInsumoCompleto(linha.Empresa_cins, linha.Obra_cins, linha.Prod_cins, linha.Contrato_cins, linha.Item_cins, linha.Comp_cins, linha.Ins_cins, linha.Mes_cins)

                ' Each iteration overwrites resultado, so after the loop it holds the outcome of
                ' the last flagged row.
                resultado = GerarComposicaoRealTransfCusto(planejamento)

                If Not resultado.Sucesso Then
                    Return resultado
                End If
            Next

            'Seleciona para atualizar a composição as compins que obtiverem consumos de contratos de material 
            listaCompinsAtualizadas = listaCompIns.Where(Function(x) x.Tpagto_insm = 1 And x.G1G2_ins = 2 And x.VerificarVincContrato) _
                                        .GroupBy(Function(x) (x.Empresa_cins, x.Obra_cins, x.Prod_cins, x.Contrato_cins, x.Item_cins, x.Comp_cins, x.Ins_cins, x.Tpagto_insm)) _
                                        .Select(Function(y) New DadosCompIns With {
                                        .Empresa_cins = y.First.Empresa_cins,
                                        .Obra_cins = y.First.Obra_cins,
                                        .Prod_cins = y.First.Prod_cins,
                                        .Contrato_cins = y.First.Contrato_cins,
                                        .Item_cins = y.First.Item_cins,
                                        .Comp_cins = y.First.Comp_cins,
                                        .Ins_cins = y.First.Ins_cins}).ToList

            ' A new batch is started here, so the commands queued during the repricing loop below
            ' are executed together by the single ExecutarComandos call after it.
            cmdSQL = New ComandosSQLNoQuery

            ' Called once with the caller's plan services, before the loop that appends generated
            ' services to _listaServicos.
            MontarListaServicos(listaPlanServ)

            ' Each element is one distinct key among rows with Tpagto_insm = 1, G1G2_ins = 2 and
            ' VerificarVincContrato set. The month is not part of the key, so the same input
            ' planned in three months yields a single entry, built from the first row of its
            ' group.
            For Each compins In listaCompinsAtualizadas

                ' Date.MinValue is passed as the month because the grouped entries carry no month.
                planejamento.IniciarPlanInsumoCompleto(compins.Empresa_cins, compins.Obra_cins, compins.Prod_cins, compins.Contrato_cins, compins.Item_cins, compins.Comp_cins,
                                                       compins.Ins_cins, Date.MinValue)

                MontarListaContratos(planejamento)

                ' Adds up Preco_si over every pending request that matches all seven key fields of
                ' this compins, and gives 0 when none match. For example, two matching requests
                ' priced 100 and 50 give 150.
                valorDaSIVinculada = (From sipend In listaSiPend Where _
                                  sipend.Empresa_si = compins.Empresa_cins And _
                                  sipend.Obra_si = compins.Obra_cins And _
                                  sipend.Prod_si = compins.Prod_cins And _
                                  sipend.Contrato_si = compins.Contrato_cins And _
                                  sipend.Item_si = compins.Item_cins And _
                                  sipend.Comp_si = compins.Comp_cins And _
                                  sipend.Ins_si = compins.Ins_cins).Sum(Function(y) y.Preco_si)

                ' A fresh instance for each compins, so a service filled in for an earlier row
                ' cannot be added again for this one.
                dadosServico = New PlanServInfo

                ' The returned value replaces the summed request value, and it is this adjusted
                ' value that is checked and recorded below.
                valorDaSIVinculada = AtualizarValorSiVinculadaEmContratoDeMaterial(compins, 2, valorDaSIVinculada, dadosServico, mesAlteracao)

                ' A planning change is recorded only for a positive value with a month set, since
                ' a DateTime compared with Nothing is its default value.
                If valorDaSIVinculada > 0 And mesAlteracao <> Nothing Then
                    gerPlanServ.AddListaPLAlterado(compins.Empresa_cins, compins.Obra_cins, compins.Prod_cins, _
                                            compins.Contrato_cins, compins.Item_cins, compins.Comp_cins, _
                                            compins.Ins_cins, mesAlteracao, _
                                            valorDaSIVinculada, Comp.EnumTipoAlteracaoPlanejamento.GerComposicaoReal)
                End If

                ' A nonzero Empresa_pls is taken to mean that a service row was produced. It then
                ' goes into _listaServicos and is also copied, with Inserir = True, into the list
                ' returned to the caller.
                If dadosServico.Empresa_pls <> 0 Then
                    dadosPlanServ = New DadosPlanServ

                    _listaServicos.Add(dadosServico)

                    dadosPlanServ.Empresa_pls = dadosServico.Empresa_pls
                    dadosPlanServ.Obra_pls = dadosServico.Obra_pls
                    dadosPlanServ.Item_pls = dadosServico.Item_pls
                    dadosPlanServ.Mes_pls = dadosServico.Mes_pls
                    dadosPlanServ.Serv_pls = dadosServico.Serv_pls
                    dadosPlanServ.Prod_pls = dadosServico.Prod_pls
                    dadosPlanServ.Contrato_pls = dadosServico.Contrato_pls
                    dadosPlanServ.Qdade_pls = dadosServico.Qdade_pls
                    dadosPlanServ.Dini_pls = dadosServico.Dini_pls
                    dadosPlanServ.Dfim_pls = dadosServico.Dfim_pls

                    dadosPlanServ.Inserir = True

                    listaPlanServInseridos.Add(dadosPlanServ)
                End If

            Next

            ' Runs every command queued since the batch was created, so none of the repricing
            ' reaches the database before this point.
            cmdSQL.ExecutarComandos("Verba em contrato", True, Nothing)

            ' The history is written only after the batch has run, and only on the success path.
            gerPlanServ.GravarHistoricoAlteracaoSIPorLista(Comp.OrigemAlteracaoSI.ComposicaoReal, 0)

            Return resultado

        Catch ex As Exception
            ' A bare Throw rethrows the exception with its original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Spreads the payment of a payroll-sheet input over the services of the sheet, in proportion
    ''' to each row's quantity × price within the sheet total. For example, a payment of 900 plus a
    ''' discount of 100 gives 1000. A row of 2 × 50 = 100 in a total of 400 is a 0.25 share, so 250.
    ''' Divided by a service quantity of 5 that is 50, and divided by the price 50 gives a
    ''' coefficient increment of 1.
    ''' </summary>
    Private Function DiferenciacaoPorFolha(item As AprovacaoRealizada, mes As Date, Optional insumoInativos As Boolean = False) As Comp.ResultadoExecucao

        Dim resultado As New Comp.ResultadoExecucao

        Try
            Dim rsInsumoFolha As UAUADODB.Recordset
            Dim coefCompins As Integer
            Dim indice As String
            Dim qtdeDoServico As Double
            Dim totalInsServico As Double
            Dim totalGeral As Double
            Dim quantidadePorLinha As Double
            ' ProcessosVinculados is a comma-separated list, and spaces are removed so each
            ' process number matches without padding.
            Dim totalvinculoPc As Double = RetornarValorLiquidoIncluindoProcessosVinculados(item.Empresa, item.Obra, item.ProcessosVinculados.Replace(" ", "").Split(",").ToList)

            totalGeral = RetornarTotalInsumosFolha(item.Empresa, item.Obra, item.InsumoPL, mes)

            rsInsumoFolha = RetornarServicosDoInsumoFolha(item.Empresa, item.Obra, item.InsumoPL, mes)

            While Not rsInsumoFolha.EOF
                ' Only an input of type 2 takes the team-production factor ProdEq_plt, and every
                ' other type uses 1.
                coefCompins = If(item.TipoInsumo = 2, rsInsumoFolha.Fields("ProdEq_plt").Value, 1)

                ' Stops at the first sheet row that has no planned compins for that month and
                ' returns the message. Commands already queued for earlier rows remain in cmdSQL.
                If Not ExisteCompins(item.Empresa, item.Obra, rsInsumoFolha.Fields("Prod_si").Value, rsInsumoFolha.Fields("Contrato_si").Value, rsInsumoFolha.Fields("Item_si").Value, rsInsumoFolha.Fields("Comp_si").Value, item.InsumoPL, mes) Then
                    resultado.Mensagem = MontarMensagemNaoExistenciaInsumoPL(item.Produto, item.Contrato, item.Item, item.Servico, item.InsumoPL)

                    Return resultado
                End If

                ' The two key formats differ in their field order (Comp before Item here, Item
                ' before Comp plus month in the inactive key), so each must match the order its
                ' lookup expects.
                indice = String.Format("{0}{1}{2}{3}", rsInsumoFolha.Fields("Prod_si").Value, rsInsumoFolha.Fields("Contrato_si").Value, rsInsumoFolha.Fields("Comp_si").Value, rsInsumoFolha.Fields("Item_si").Value)

                If insumoInativos Then
                    qtdeDoServico = RetornarQtdeParaOServicoInativo(String.Format("{0}{1}{2}{3}{4}", rsInsumoFolha.Fields("Prod_si").Value, rsInsumoFolha.Fields("Contrato_si").Value, rsInsumoFolha.Fields("Item_si").Value, _
                                                                    rsInsumoFolha.Fields("Comp_si").Value, mes))
                Else
                    qtdeDoServico = RetornarQtdeAcompanhadaParaOServico(indice)
                End If

                totalInsServico = Double.Parse(rsInsumoFolha.Fields("Qdade_si").Value) * Double.Parse(rsInsumoFolha.Fields("Preco_si").Value) / totalGeral

                ' Rows whose service has zero quantity are skipped, which keeps the division below
                ' from using a zero divisor.
                If qtdeDoServico <> 0 Then
                    quantidadePorLinha = ((item.VLPagar + item.Desconto + totalvinculoPc) * totalInsServico) / qtdeDoServico / Double.Parse(rsInsumoFolha.Fields("Preco_si").Value) * coefCompins

                    cmdSQL.AdicionarComando(MontarQueryUpdateCompins(rsInsumoFolha.Fields, item, mes, quantidadePorLinha, TpAtlzCompins.IncrementoCoeficiente))
                End If

                rsInsumoFolha.MoveNext()
            End While

            ' Success depends only on whether a message was written.
            resultado.Sucesso = resultado.Mensagem.Trim = ""

            Return resultado

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True only when one loaded input row matches all eight fields exactly, the month included.
    ''' </summary>
    Private Function ExisteCompins(empresa As Short, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, insumo As String, mes As Date) As Boolean
        Try
            Return _listaDadosInsumo.FindIndex(Function(i) i.Compins.Empresa_cins = empresa AndAlso
                                                                    i.Compins.Obra_cins = obra AndAlso
                                                                    i.Compins.Prod_cins = produto AndAlso
                                                                    i.Compins.Contrato_cins = contrato AndAlso
                                                                    i.Compins.Item_cins = item AndAlso
                                                                    i.Compins.Comp_cins = servico AndAlso
                                                                    i.Compins.Ins_cins = insumo AndAlso
                                                                    i.Compins.Mes_cins = mes) <> -1
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A missing Compins gives the not-planned message. Otherwise process types 0, 2 and 9 take the
    ''' stock path and all other types take the direct-application path. Neither path changes the
    ''' result, which is returned as created.
    ''' </summary>
    Private Function DiferenciacaoNormal(item As AprovacaoRealizada, dadosInsumo As DadosInsumo, mes As Date) As Comp.ResultadoExecucao

        Dim resultado As New Comp.ResultadoExecucao

        Try
            If IsNothing(dadosInsumo.Compins) Then
                resultado.Mensagem = MontarMensagemNaoExistenciaInsumoPL(item.Produto, item.Contrato, item.Item, item.Servico, item.InsumoPL)

                Return resultado
            End If

            If (New Byte() {0, 2, 9}).Contains(item.TipoProcesso) Then
                DiferenciacaoNormalParaControleEstoque(item, dadosInsumo)
            Else
                DiferenciacaoNormalParaAplicacaoDireta(item, dadosInsumo)
            End If

            Return resultado

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Encargo inputs are skipped altogether. Types 3, 4 and 16 never add linked values, and type
    ''' 16 goes on only when there is no linked discount. The service quantity comes from one of
    ''' three lookups, chosen by the inactive and cost-transfer flags, and a zero quantity leaves
    ''' everything unchanged.
    ''' </summary>
    Private Sub DiferenciacaoNormalParaAplicacaoDireta(item As AprovacaoRealizada, dadosInsumo As DadosInsumo, Optional insumoInativos As Boolean = False, Optional transfCusto As Boolean = False)
        Dim qtdeDoServico As Double
        Dim precoDoInsumo As Double
        Dim qtdAcumInsumo As Double
        Dim qtdeTotalDaOperacao As Double
        Dim totalvinculoPc As Double

        Try
            If dadosInsumo.Encargo Then Exit Sub

            If Not (New Byte() {3, 4, 16}).Contains(item.TipoProcesso) And item.JaEntregue Then
                totalvinculoPc = RetornarValorLiquidoDosProcessosVinculados(item, dadosInsumo.Compins.Mes_cins)
            End If

            If Not (New Byte() {3, 4}).Contains(item.TipoProcesso) And (item.TipoProcesso <> 16 Or item.NaoExisteDescontoVinculado) And item.JaEntregue Then

                If insumoInativos Then
                    qtdeDoServico = RetornarQtdeParaOServicoInativo(String.Format("{0}{1}{2}{3}{4}", item.Produto, item.Contrato, item.Item, item.Servico, dadosInsumo.Compins.Mes_cins))
                ElseIf transfCusto Then
                    qtdeDoServico = RetornarQtdeParaOServico(String.Format("{0}{1}{2}{3}{4}", item.Produto, item.Contrato, item.Item, item.Servico, dadosInsumo.Compins.Mes_cins))
                Else
                    qtdeDoServico = RetornarQtdeAcompanhadaParaOServico(String.Format("{0}{1}{2}{3}", item.Produto, item.Contrato, item.Servico, item.Item))
                End If

                If qtdeDoServico <> 0 Then

                    ' G1G2 1 keeps a running average price over calls. For example, a request
                    ' quantity of 10 with a payment of 100 plus 20 linked gives 120 / 10 = 12. A
                    ' later call with the same ProcessosVinculados string adds only its payment of
                    ' 50 and no quantity, giving 170 / 10 = 17.
                    Select Case dadosInsumo.G1G2
                        Case 1
                            If Not _processosVinculados.Contains(item.ProcessosVinculados) Then
                                If Not (New Byte() {3, 4, 16}).Contains(item.TipoProcesso) Then
                                    qtdeTotalDaOperacao = RetornarQtdeSIAprovada(item, dadosInsumo.Compins.Mes_cins)
                                    ' CDec rounds the quotient to Decimal precision before it is
                                    ' stored back into a Double.
                                    qtdAcumInsumo = CDec(qtdeTotalDaOperacao / qtdeDoServico)

                                    cmdSQL.AdicionarComando(MontarQueryUpdateCompins(item, dadosInsumo.Compins.Mes_cins, qtdAcumInsumo, 0, TpAtlzCompins.IncrementoSomenteCoeficiente))

                                    _qtdeAplicadaAcumulada += qtdeTotalDaOperacao
                                End If

                                _totalAPagar += CDec(item.VLPagar + totalvinculoPc)
                            Else
                                _totalAPagar += CDec(item.VLPagar)

                            End If

                            ' The price is rewritten from the totals accumulated over all calls so
                            ' far, not from this item alone.
                            If _qtdeAplicadaAcumulada <> 0 Then
                                precoDoInsumo = _totalAPagar / _qtdeAplicadaAcumulada

                                cmdSQL.AdicionarComando(MontarQueryUpdateCompins(item, dadosInsumo.Compins.Mes_cins, 0, precoDoInsumo, TpAtlzCompins.SomentePreco))
                            End If

                            ' The link string is added on every G1G2 1 call, so the linked value
                            ' is counted only the first time that string is seen.
                            _processosVinculados.Add(item.ProcessosVinculados)
                        Case 2
                            ' A link string already seen drops the linked value, so it is not
                            ' charged twice.
                            If _processosVinculados.Contains(item.ProcessosVinculados) Then
                                totalvinculoPc = 0
                            End If

                            ' Per-unit price of the service scaled by team production. For
                            ' example, (200 + 0) / 10 × 2 = 40, written as an increment with
                            ' coefficient 1.
                            precoDoInsumo = CDec((item.VLPagar + totalvinculoPc) / qtdeDoServico * item.ProducaoDeEquipe)

                            cmdSQL.AdicionarComando(MontarQueryUpdateCompins(item, dadosInsumo.Compins.Mes_cins, 1, precoDoInsumo, TpAtlzCompins.IncrementoPreco))

                            _totalAPagar += CDec(CDec(item.VLPagar + totalvinculoPc) / qtdeDoServico) * item.ProducaoDeEquipe
                    End Select
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds up Valor over the linked processes whose parent is this item's process and whose
    ''' planning key and month match, and gives 0 when none match.
    ''' </summary>
    Private Function RetornarValorLiquidoDosProcessosVinculados(item As AprovacaoRealizada, mes As Date) As Double
        Try
            Dim listaProcessoVinculado = (From i In _listaVincProcVinculados _
                                   Where i.NumProcessoPai = item.NumProcesso And
                                   i.Empresa = item.Empresa And
                                   i.Obra = item.Obra And
                                   i.Produto = item.Produto And
                                   i.Contrato = item.Contrato And
                                   i.ItemPL = item.Item And
                                   i.servicoPL = item.Servico And
                                   i.InsumoPL = item.InsumoPL And
                                   i.MesPL = mes).ToList

            'Busca o valor total vinculado da SI aprovada em estoque
            Return listaProcessoVinculado.Sum(Function(v) v.Valor)

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Prices an input drawn from stock by splitting the process total, adjusted by surcharge and
    ''' discount, according to each stock issue's share. _processosComEstoque makes each process
    ''' count only once across calls. When there are no issues, nothing is queued.
    ''' </summary>
    Private Sub DiferenciacaoNormalParaControleEstoque(item As AprovacaoRealizada, dadosInsumo As DadosInsumo)
        Dim listaSaidaParaInsumoPlEstoque As New List(Of SaidaParaInsumoPlanejado)
        Dim qtdeDevClienteUnid As Double
        Dim precoUnit As Double
        Dim valorVincADD As Double
        Dim totalVLPagar As Double
        Dim qtdeServico As Double
        Dim coeficiente As Double
        Dim desconto As Double
        Dim acrescimo As Double
        Dim totalProcesso As Double
        Dim totalPOrProcessos As Double
        Dim descontoEAcrescimo As Tuple(Of Double, Double)

        Try
            listaSaidaParaInsumoPlEstoque = ConsultarDadosSaidaParaInsumoPlanejado(item, dadosInsumo.Compins.Mes_cins)

            If listaSaidaParaInsumoPlEstoque.Count = 0 Then
                Exit Sub
            End If

            If dadosInsumo.G1G2 = 1 Then
                ' For G1G2 1 the quantity issued is summed over all matching issues and later used
                ' as the extra consumed quantity.
                qtdeDevClienteUnid = Double.Parse(listaSaidaParaInsumoPlEstoque.Sum(Function(x) x.QtdeSai))
            End If

            totalProcesso = (RetornarValorTotalProcesso(item.Empresa, item.Obra, item.NumProcesso))
            ' Item1 is the discount and Item2 the surcharge of the process.
            descontoEAcrescimo = RetornarTotalDescontoEAcrescimoDoProcesso(item.Empresa, item.Obra, item.NumProcesso)

            totalPOrProcessos = RetornarValorLiquidoIncluindoProcessosVinculados(item.Empresa, item.Obra, item.ProcessosVinculados.Replace(" ", "").Split(",").ToList)
            desconto = descontoEAcrescimo.Item1
            acrescimo = descontoEAcrescimo.Item2

            For Each saida In listaSaidaParaInsumoPlEstoque
                If dadosInsumo.G1G2 = 2 Then
                    If Not _processosComEstoque.Contains(item.NumProcesso) Then
                        precoUnit = Double.Parse(saida.TotUnitSai)

                        ' The factor VTotal / VTotal equals 1 whenever VTotal is nonzero, so this
                        ' is the process total plus the net value of its linked processes.
                        valorVincADD = CDec(totalProcesso + (totalPOrProcessos * (item.VTotal / item.VTotal)))

                        totalVLPagar = CDec(totalVLPagar + (valorVincADD + acrescimo - desconto) * (precoUnit / item.VTotal))

                    End If
                Else
                    If dadosInsumo.G1G2 = 1 Then
                        If Not _processosComEstoque.Contains(item.NumProcesso) Then

                            precoUnit = CDec(saida.TotUnitSai)

                            valorVincADD = CDec(totalProcesso + (totalPOrProcessos * (item.VTotal / item.VTotal)))

                            ' Both values are rounded to 2 places away from zero before the share
                            ' is taken. For example, (1000 + 50 − 30) × (25.00 / 100.00) adds 255
                            ' to _totalAPagar.
                            _totalAPagar = CDec(_totalAPagar + (valorVincADD + acrescimo - desconto) * Decimal.Divide(Comp.MetodosGerais.Round(precoUnit, 2, MidpointRounding.AwayFromZero), Comp.MetodosGerais.Round(item.STotal, 2, MidpointRounding.AwayFromZero)))
                        End If
                    End If
                End If
            Next

            ' The key order here (Produto, Contrato, Servico, Item) matches the lookup used by the
            ' direct-application path.
            qtdeServico = RetornarQtdeAcompanhadaParaOServico(String.Format("{0}{1}{2}{3}", item.Produto, item.Contrato, item.Servico, item.Item))

            If qtdeServico <> 0 AndAlso Not dadosInsumo.Encargo Then
                If dadosInsumo.G1G2 = 2 Then
                    ' For G1G2 2 the total is scaled by team production and added once per
                    ' process. The update then writes the accumulated _totalAPagar with
                    ' coefficient 1.
                    totalVLPagar *= item.ProducaoDeEquipe

                    If Not _processosComEstoque.Contains(item.NumProcesso) Then _totalAPagar = CDec(_totalAPagar + totalVLPagar / qtdeServico)

                    cmdSQL.AdicionarComando(MontarQueryUpdateCompins(item, dadosInsumo.Compins.Mes_cins, 1, _totalAPagar, TpAtlzCompins.AtualizacaoSimples))

                    _processosComEstoque.Add(item.NumProcesso)
                Else
                    If Not _processosComEstoque.Contains(item.NumProcesso) Then
                        If qtdeDevClienteUnid <> 0 Then
                            _qtdeTotalEstoque += qtdeDevClienteUnid

                            ' For example, an issued quantity of 5 plus 15 already applied, over a
                            ' service quantity of 4, gives a coefficient of 5. A total of 400 over
                            ' those 20 units gives a price of 20.
                            coeficiente = (qtdeDevClienteUnid + _qtdeAplicadaAcumulada) / qtdeServico
                            precoUnit = _totalAPagar / (qtdeDevClienteUnid + _qtdeAplicadaAcumulada)

                            cmdSQL.AdicionarComando(MontarQueryUpdateCompins(item, dadosInsumo.Compins.Mes_cins, coeficiente, precoUnit, TpAtlzCompins.AtualizacaoSimples))

                            _processosComEstoque.Add(item.NumProcesso)

                            ' The issued quantity joins the applied total, so later items average
                            ' over it too.
                            _qtdeAplicadaAcumulada += qtdeDevClienteUnid

                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Gives the issues planned for this item's key and month, or an empty list when none are
    ''' loaded.
    ''' </summary>
    Private Function ConsultarDadosSaidaParaInsumoPlanejado(item As AprovacaoRealizada, mes As Date) As List(Of SaidaParaInsumoPlanejado)
        Dim listaSaida As New List(Of SaidaParaInsumoPlanejado)
        Try
            If _listaSaidaInsumoPlanejado.Count <> 0 Then
                listaSaida = (From i In _listaSaidaInsumoPlanejado _
                                  Where i.Empresa = item.Empresa And
                                  i.Obra = item.Obra And
                                  i.ProdutoPL = item.Produto And
                                  i.ContratoPL = item.Contrato And
                                  i.ItemPL = item.Item And
                                  i.ServicoPL = item.Servico And
                                  i.InsumoPL = item.InsumoPL And
                                  i.MesPL = mes).ToList
            End If
            Return listaSaida
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the multi-line text shown when money was spent on an input that has no planned row.
    ''' It names the input, item, service, product and contract, and tells the user to note them and
    ''' contact support.
    ''' </summary>
    Private Function MontarMensagemNaoExistenciaInsumoPL(produto As Integer, contrato As Integer, item As String, servico As String, insumoPL As String) As String
        Dim sbMensagem As New StringBuilder
        Try
            sbMensagem.AppendLine(String.Format("Você gastou com o insumo {0}", insumoPL))
            sbMensagem.AppendLine(String.Format("no item {0}", item))
            sbMensagem.AppendLine(String.Format("no serviço {0}", servico))
            sbMensagem.AppendLine(String.Format("no produto {0} ", produto))
            sbMensagem.AppendLine(String.Format("no contrato {0}, mas não está planejado.", contrato))
            sbMensagem.AppendLine("")
            sbMensagem.AppendLine("Anote os dados e entre em contato com o Suporte.")

            Return sbMensagem.ToString
        Catch
            Throw
        End Try
    End Function

End Class
