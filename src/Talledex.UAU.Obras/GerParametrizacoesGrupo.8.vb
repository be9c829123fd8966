' Updates an obra's planning with the insumos of a standard planning structure, and answers
' lookups about links to that structure. The update method first checks the user's permission. It
' then refuses the change when a payment process or a non-excluded purchase order already exists
' for the affected insumos, naming the structure, product and client in its message. Otherwise it
' queues unit updates, insumo creations, monthly rows and planning inserts in one
' ComandosSQLNoQuery batch and runs it once. It reads listaInsumosPlanPadrao,
' listaDadosInsumosPlan and repPlanPadrao from the class, so those must be filled before it is
' called.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Contrato
Imports Talledex.UAU.Comp.Obras.Helper
Imports Talledex.UAU.Obras.Relatorios.ModelosParametrizacaoGrupo
Imports Talledex.UAU.Obras.Eventos
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports UAUADODB

Imports Talledex.UAU.Obras.Internal.Util

Partial Public Class GerParametrizacoesGrupo
    Implements IDisposable

    'variaveis globais
#Region "Atualiza Planejamento com os insumos do planejamento padrao"
    ''' <summary>
    ''' Returns True as soon as the query yields any row: an itempedsi line for this empresa and
    ''' obra whose matching itenscot_temp row is not flagged Excluido_temp = 1, and whose
    ''' InsVinc_pedsi is one of the pipe-separated codes. Single quotes in the codes and the obra
    ''' are doubled before they are placed in the SQL text; a Nothing argument becomes an empty
    ''' string.
    ''' </summary>
    Private Function TemPedidoCompra(empresa As Short, obra As String, codigosInsumos As String) As Boolean
        Dim SqlBase As New SqlClientEntity()
        Dim sqlRecordset As String = String.Format("SELECT Empresa_PedSi
                FROM   itempedsi
                INNER JOIN itenscot_temp
                    ON  Empresa_temp = itempedsi.Empresa_pedsi
                    AND itenscot_temp.Obra_temp = itempedsi.Obra_pedsi
                    AND itenscot_temp.Insumo_temp = itempedsi.Insumo_pedsi
                    AND itenscot_temp.NumPedido_temp = itempedsi.NumPedido_pedsi
                    AND itenscot_temp.ItemPed_Temp = itempedsi.ItemPed_pedsi
                INNER Join dbo.Fn_SplitForTable('{0}', '|') AS fsft
                        On fsft.item = InsVinc_pedsi
                WHERE  Empresa_pedsi = {1}
                       AND Obra_pedsi = '{2}'
                       AND Excluido_temp <> 1 ", If(codigosInsumos, "").Replace("'", "''"), empresa, If(obra, "").Replace("'", "''"))

        Return SqlBase.LoadSqlRecordset(sqlRecordset).RecordCount <> 0

    End Function

    ''' <summary>
    ''' Runs the same join and filters as TemPedidoCompra, but returns the full itempedsi rows. The
    ''' caller uses these rows to list the insumos that block a unit change.
    ''' </summary>
    Private Function InsumosComPedidoCompra(empresa As Short, obra As String, codigosInsumos As String) As List(Of ItemPedSIInfo)
        Dim SqlBase As New SqlClientEntity()
        Dim repItemPedSI As New Repositorio.ItemPedSI
        Dim strSQL As String

        Try
            strSQL = String.Format("SELECT itempedsi.*
                FROM   itempedsi
                INNER JOIN itenscot_temp
                    ON  Empresa_temp = itempedsi.Empresa_pedsi
                    AND itenscot_temp.Obra_temp = itempedsi.Obra_pedsi
                    AND itenscot_temp.Insumo_temp = itempedsi.Insumo_pedsi
                    AND itenscot_temp.NumPedido_temp = itempedsi.NumPedido_pedsi
                    AND itenscot_temp.ItemPed_Temp = itempedsi.ItemPed_pedsi
                INNER Join dbo.Fn_SplitForTable('{0}', '|') AS fsft
                        On fsft.item = InsVinc_pedsi
                WHERE  Empresa_pedsi = {1}
                       AND Obra_pedsi = '{2}'
                       AND Excluido_temp <> 1 ", If(codigosInsumos, "").Replace("'", "''"), empresa, If(obra, "").Replace("'", "''"))

            ' The repository loads the raw SQL, and GetToList then maps each row to an
            ' ItemPedSIInfo, so an empty result gives an empty list rather than Nothing.
            repItemPedSI.loadDefaultView(strSQL)

            Return repItemPedSI.GetToList(Of Repositorio.ItemPedSIInfo)()

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a ResultadoExecucao instead of throwing when a business rule blocks the update.
    ''' Sucesso is set to True only on the two success paths; each refusal returns with just a
    ''' message.
    ''' </summary>
    Private Function AtualizarInsumosPlanPorEstruturaPadrao(obra As Repositorio.ObrasInfo, produto As Integer, contrato As Integer, usuario As String) As ResultadoExecucao
        Try

            Dim planejamentoAtualizado As Boolean
            Dim resultado As New ResultadoExecucao
            Dim resultadoInsumos As New ResultadoExecucao
            Dim manutGerPlanejamento As New GerPlanejamento
            Dim planejamento As New Comp.Planejamento
            Dim comandos As New ComandosSQLNoQuery
            Dim insumo As Comp.Planejamento.Compins
            Dim repInsumos As New Repositorio.CompIns
            Dim repInsumoMes As New Repositorio.InsumoMes
            Dim mes As DateTime
            Dim ListaCodigosInsumos As List(Of String)
            Dim repPrd As New Repositorio.PrdSrv
            Dim repPessoas As New Repositorio.Pessoas
            ' Permission for routine OBINSOBR at Alteracao level is checked first, but the result
            ' only blocks the update further down, once there are insumos to write.
            resultado = ValidarPermissaoPlanejamento(obra.Empresa_obr, obra.Cod_obr, usuario, "OBINSOBR", EnumPermissaoUAU.Alteracao)

            Dim listaInsumosCalc As New List(Of InsumoPlanPadrao)

            ' Holds the standard-structure entries whose CodIns_pi is an empty string; these drive
            ' both the permission check and the insert loop below.
            Dim listaInsumos = listaInsumosPlanPadrao.Where(Function(x) x.CodIns_pi.Equals("")).ToList
            'se recuperou insumos e nao possui permissao, informa mensagem
            If listaInsumos.Count AndAlso Not resultado.Sucesso Then
                resultadoInsumos.Mensagem = $"Não foi possivel atualizar os insumos na obra {obra.Cod_obr}."
                resultadoInsumos.AddMensagem(resultado.Mensagem)
                Return resultadoInsumos
            End If

            ListaCodigosInsumos = (From item In listaInsumos
                                   Group By codIns = item.CodIns_pi
                                   Into Group
                                   Select codIns).ToList

            ' When the filtered list yields no codes, the distinct codes of the whole standard
            ' structure are used instead for the loads below.
            If ListaCodigosInsumos.Count = 0 Then
                ListaCodigosInsumos = (From item In listaInsumosPlanPadrao
                                       Group By codIns = item.CodIns_pi
                                       Into Group
                                       Select codIns).ToList
            End If

            Dim itensIgualInsumo = 0

            Dim _itens = listaInsumos.Count
            Dim _itensUmDecimo As Integer = 1
            ' Assigning the Double from / to an Integer rounds half to even. For example, 25 items
            ' give 2.5, which becomes 2, so progress fires at items 2, 4, … 24. Fewer than 6 items
            ' give 0, and the equality check in the loop then never matches, so no progress events
            ' are raised.
            Dim _cont As Integer = _itens / 10

            ' The general insumo data and the month data are loaded only when there are insumos to
            ' insert. The obra's own insumos are loaded for every distinct code of the structure
            ' either way.
            If listaInsumos.Count <> 0 Then
                manutGerPlanejamento.CarregarInsumosGeralPorListaInsumos(ListaCodigosInsumos)
                manutGerPlanejamento.CarregarInsumoMesPorListaInsumos(obra.Empresa_obr, obra.Cod_obr, ListaCodigosInsumos)
            End If
            manutGerPlanejamento.CarregarInsumosPorListaInsumos(obra.Empresa_obr, obra.Cod_obr, (From item In listaInsumosPlanPadrao
                                   Group By codIns = item.CodIns_pi
                                   Into Group
                                   Select codIns).ToList)

            Dim listaInsumosPlanObra = manutGerPlanejamento.ListaInsumos()

            Dim listaDadosUnidades = (From itenspadrao In listaInsumosPlanPadrao
                                      Where itenspadrao.CodIns_pi = "").ToList
            ' Reduces the entries to distinct (code, unit) pairs. Each pair later yields one
            ' unit-update command, so duplicates in the structure do not repeat the update.
            listaInsumosCalc = (From itenspadrao In listaDadosUnidades
                                Group By codIns = itenspadrao.CodIns_pi, Unid = itenspadrao.Unid_pi
                                                            Into Group
                                Select New InsumoPlanPadrao() With {.CodIns_pi = codIns, .Unid_pi = Unid}).ToList

            ListaCodigosInsumos = (From item In listaInsumosCalc
                                   Group By codIns = item.CodIns_pi
                                   Into Group
                                   Select codIns).ToList

            If ListaCodigosInsumos.Count <> 0 Then
                'verifica se os itens de estrutura padrao tem processo de pagamento com unidades diferentes no planejamento padrao
                Dim processoItensPlanPadrao As List(Of ItemProcSIInfo) = Me.InsumosComProcessoPgtoGerado(obra.Empresa_obr, obra.Cod_obr, String.Join("|", ListaCodigosInsumos.ToArray))
                If processoItensPlanPadrao.Count <> 0 Then
                    repPrd.LoadByPrimaryKey(produto)
                    repPessoas.LoadByPrimaryKey(repPlanPadrao.CodPes_ppl)
                    ' The message names each blocking insumo once, by grouping the rows on
                    ' InsumoPL_itsi; product and client are loaded only to fill this text.
                    resultadoInsumos.Mensagem = $"A estrutura de planejamento {repPlanPadrao.Num_ppl} - {repPlanPadrao.Descricao_ppl}" & vbNewLine &
                                         $"Produto {repPlanPadrao.Prod_ppl} - {repPrd.Descricao_psc}" & vbNewLine &
                                         $"Cliente {repPlanPadrao.CodPes_ppl} - {repPessoas.Nome_pes}" & vbNewLine &
                                         $"Não foi atualizada para a obra {obra.Cod_obr} vinculada ao grupo {obra.CodGrupo_obr}." &
                                         vbNewLine & vbNewLine &
                                          $"Motivo: Não é possível atualizar os insumos abaixo, pois há processo de pagamento gerado para os seguintes insumos com unidades diferentes:" & vbNewLine &
                                          $"{String.Join(vbNewLine, (From item In processoItensPlanPadrao
                                                                     Group By ins = item.InsumoPL_itsi
                                                                     Into Group
                                                                     Select ins).ToArray)}"

                    Return resultadoInsumos
                End If

                ' The purchase-order check runs only after the payment-process check has passed,
                ' so at most one kind of blocking reason is reported per call.
                Dim pedidosCompraIgualInsumo = InsumosComPedidoCompra(obra.Empresa_obr, obra.Cod_obr, String.Join("|", ListaCodigosInsumos.ToArray))
                'verifica se os itens de estrutura padrao tem pedido de compra

                If pedidosCompraIgualInsumo.Count <> 0 Then
                    repPrd.LoadByPrimaryKey(produto)
                    repPessoas.LoadByPrimaryKey(repPlanPadrao.CodPes_ppl)
                    resultadoInsumos.Mensagem = $"A estrutura de planejamento {repPlanPadrao.Num_ppl} - {repPlanPadrao.Descricao_ppl}" & vbNewLine &
                                         $"Produto {repPlanPadrao.Prod_ppl} - {repPrd.Descricao_psc}" & vbNewLine &
                                         $"Cliente {repPlanPadrao.CodPes_ppl} - {repPessoas.Nome_pes}" & vbNewLine &
                                         $"Não foi atualizada para a obra {obra.Cod_obr} vinculada ao grupo {obra.CodGrupo_obr}." &
                                         vbNewLine & vbNewLine &
                                          $"Motivo Não é possível alterar a unidade dos insumos abaixo, pois existe pedido de compras para os seguintes insumos:" & vbNewLine &
                                          $"{String.Join(vbNewLine, (From item In pedidosCompraIgualInsumo
                                                                     Group By ins = item.InsVinc_pedsi
                                                                     Into Group
                                                                     Select ins).ToArray)}"

                    Return resultadoInsumos
                End If
            End If

            'atualiza planejamento
            For Each itemPlanPad In listaInsumosCalc
                ' The unit updates are queued first, so within the batch they come before every
                ' insert added further down.
                comandos.AdicionarComando(MontarUpdateUnidadeInsumoPlanejamento(obra.Empresa_obr,
                                                                                obra.Cod_obr,
                                                                                itemPlanPad.CodIns_pi,
                                                                                itemPlanPad.Unid_pi))
            Next

            'se nao tiver insumo no item de planejamento, retorna True
            If listaInsumos.Count = 0 And listaInsumosCalc.Count = 0 Then
                ' Nothing to insert and nothing to update: success is returned without executing
                ' the command batch.
                resultadoInsumos.Sucesso = True
                Return resultadoInsumos
            End If

            'realiza insert dos insumos presentes no planejamento padrao que nao estao vinculados
            'ao servico
            For Each item In listaInsumos
                ' Counts processed items for the tenth-by-tenth progress notices computed from
                ' _cont.
                itensIgualInsumo += 1
                If itensIgualInsumo = (_itensUmDecimo * _cont) Then
                    Me.EventosAcoesValue.onExecutarAcao($"Atualizando dados dos insumos na obra '{obra.Cod_obr}'.", itensIgualInsumo, _itens)
                    _itensUmDecimo += 1
                End If

                ' The string is the first day of the obra's start month and is converted to
                ' DateTime under the current culture, so the day/month order must match that
                ' culture.
                mes = "01/" & obra.Dtini_obr.ToString("MM/yyyy")
                planejamento = New Comp.Planejamento(obra.Empresa_obr,
                                                     obra.Cod_obr,
                                                     produto,
                                                     contrato,
                                                     item.Item_pi,
                                                     item.Serv_pi,
                                                     item.CodIns_pi,
                                                     mes,
                                                     0,
                                                     0,
                                                     BitTipoPL.Insumo)
                planejamento.Unidade = item.Unid_pi

                ' Set on every pass just before it is read, so the AtInat_pi argument further down
                ' always receives item.AtInat_pi.
                planejamentoAtualizado = True

                insumo = New Comp.Planejamento.Compins
                ' CriarInsumoNoServicoPL supplies the insumo row, an optional month row and the
                ' discount-insert SQL. The discount SQL is queued immediately, while the rows are
                ' collected for bulk inserts after the loop.
                insumo = manutGerPlanejamento.CriarInsumoNoServicoPL(planejamento, usuario)
                comandos.AdicionarComando(insumo.StringInsertDescontosInsumo)

                repInsumos.AddNew(insumo.Insumo)

                If insumo.InsumoMes IsNot Nothing Then
                    ' Month rows are keyed by empresa, obra, insumo code and month, and a row is
                    ' added only if no row with that key is already held. This way several items
                    ' that share an insumo in the same month produce one row.
                    repInsumoMes.Filter = "Empresa_insm = " & CInt(insumo.InsumoMes.Empresa_insm) &
                    " AND Obra_insm = '" & insumo.InsumoMes.Obra_insm &
                    "' AND CodIns_insm = '" & insumo.InsumoMes.CodIns_insm &
                    "' AND Mes_insm = '" & insumo.InsumoMes.Mes_insm & "'"

                    If repInsumoMes.RowCount = 0 Then
                        repInsumoMes.AddNew(insumo.InsumoMes)
                    End If

                    ' The filter is cleared so later RowCount checks and the bulk insert see every
                    ' collected month row.
                    repInsumoMes.Filter = ""
                End If

                ' The plan-insumo insert is queued only when listaDadosInsumosPlan has no entry
                ' for this obra.
                If (From plan In listaDadosInsumosPlan
                    Where plan.Obra_pi = obra.Cod_obr).Count = 0 Then

                    comandos.AdicionarComando(manutGerPlanejamento.MontarInsertPlanInsumo(obra.Empresa_obr,
                                                                                          obra.Cod_obr,
                                                                                          produto,
                                                                                          contrato,
                                                                                          item.Item_pi,
                                                                                          item.Serv_pi,
                                                                                          item.CodIns_pi,
                                                                                          If(Not planejamentoAtualizado, 0, item.AtInat_pi),
                                                                                          usuario))
                End If
            Next

            ' The batch reports progress through the same event handler as this class during
            ' execution.
            comandos.EventosAcoesValue = EventosAcoesValue
            EventosAcoesValue.onExecutarAcao("Adicionando as listas de insumos")
            ' The month-row insert is queued before the Compins insert, and both are skipped when
            ' no insumo row was collected.
            If repInsumos.RowCount > 0 Then
                comandos.AdicionarComando(manutGerPlanejamento.MontarInsertInsumoMes(repInsumoMes))
                comandos.AdicionarComando(manutGerPlanejamento.MontarInsertCompins(repInsumos))
            End If

            EventosAcoesValue.onExecutarAcao("Inserindo os insumos no planejamento")
            ' All queued updates, discount inserts, plan inserts and bulk inserts run in this
            ' single call. Any exception it raises propagates to the caller.
            comandos.ExecutarComandos("Atualização de insumos da estrutura padrão")
            EventosAcoesValue.onExecutarAcao("")
            resultadoInsumos.Sucesso = True
            Return resultadoInsumos

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the plantotal rows of every planning that uses standard structure codigoEstrutura
    ''' and contains the given service and item. An empty recordset means no obra uses that pair.
    ''' </summary>
    Public Function VerificarVinculoServico(codigoEstrutura As Integer, codigoItem As String, codigoItemServico As String) As Recordset
        Try
            Dim sqlBase As New SqlClientEntity
            Dim strSQL As New StringBuilder

            strSQL.Append(String.Format("SELECT pt.*
                        FROM planprod pp
                        INNER JOIN plantotal pt 
                            ON pt.empresa_plt = pp.empresa_ppl
                            AND pt.obra_plt = pp.obra_ppl
                            AND pt.prod_plt = pp.prod_ppl
                            AND pt.contrato_plt = pp.contrato_ppl
                                WHERE numpadrao_ppl = {0}
                                AND serv_plt = '{1}'
                                AND item_plt = '{2}'", codigoEstrutura, If(codigoItemServico, "").Replace("'", "''"), If(codigoItem, "").Replace("'", "''")))

            Return sqlBase.LoadSqlRecordset(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function VerificarVinculoInsumo(codigoEstrutura As Integer, codigoItem As String, codigoInsumo As String) As Recordset
        Try
            Dim sqlBase As New SqlClientEntity
            Dim strSQL As New StringBuilder

            ' Mirrors VerificarVinculoServico, but looks in compins for the given insumo and item,
            ' matching company, obra, product and contract against planprod.
            strSQL.Append(String.Format("SELECT cp.*
                        FROM planprod pp
                        INNER JOIN compins cp 
                            ON cp.empresa_cins = pp.empresa_ppl
                            AND cp.obra_cins = pp.obra_ppl
                            AND cp.prod_cins = pp.prod_ppl
                            AND cp.contrato_cins = pp.contrato_ppl
                            WHERE numpadrao_ppl = {0}
                            AND ins_cins = '{1}'
                            AND item_cins = '{2}'", codigoEstrutura, If(codigoInsumo, "").Replace("'", "''"), If(codigoItem, "").Replace("'", "''")))

            Return sqlBase.LoadSqlRecordset(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

End Class
