' Keeps purchase quantities, ABC curve items and budget inputs in line with the physical control.
' Quantities are reconciled when an item's ABC link changes, purchase lists are deep-copied,
' control types are rewritten through a batch of SQL updates, and items tied to direct billing are
' reloaded and saved. In AtualizaQtdeAlterConvABCTrocaVinculo, each purchase input is located in
' the repository by input code. Matching consumption records get new totals, and inputs without
' such a record are gathered and turned into new records at the end.
' CalcularFaturamentoDiretoNaLista loads rows through
' ConsultarInsumosVinculadosNoFaturamentoDireto into the instance list and then saves that list.
Imports Talledex.UAU.Obras.ControleFisicoMod.Classes
Imports Talledex.UAU.Repositorio

Partial Public Class GerControleFisicoOrcamento

#Region "Variaveis"

#End Region


#Region "Methods"

    ''' <summary>
    ''' Changes both lists it receives: records in listaConsumoInsumoControladoAlteracao get new
    ''' totals and the list can gain new records, and quantities on listaInsumoCompra entries can be
    ''' moved to another entry and zeroed. An input is acted on only when its repository row exists
    ''' and that row's NumIabc differs from the input's NumIabc. That difference is how a changed
    ''' link shows up.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Sub AtualizaQtdeAlterConvABCTrocaVinculo(ByVal listaConsumoInsumoControladoAlteracao As System.Collections.Generic.List(Of Talledex.UAU.Obras.ControleFisicoMod.Classes.ConsumoInsumoControlado),
                                                    ByVal repItensControleFisico As Talledex.UAU.Repositorio.ItensControleFisicoOrcamento,
                                                    ByVal repCurvaABC As Talledex.UAU.Repositorio.CurvaABC,
                                                    ByVal listaInsumoCompra As System.Collections.Generic.List(Of Talledex.UAU.Obras.ControleFisicoMod.Classes.InsumoCompra),
                                                    Optional ByVal qtdeCasaDec As Integer = 0)
        Dim calcConsumoInsumo As New Talledex.UAU.Obras.ControleFisicoMod.Classes.CalculoConsumoInsumo
        Dim numiabc As Integer
        Dim totQtde As Double = 0.0
        ' Holds one entry per NumIabc and input code pair for controls that have no record in the
        ' alteration list. These entries are converted into new records after the loop.
        Dim listaInsumoCompraNAbc As List(Of ControleFisicoMod.Classes.InsumoCompra) = New List(Of ControleFisicoMod.Classes.InsumoCompra)

        Try

            For Each cbt As ControleFisicoMod.Classes.InsumoCompra In listaInsumoCompra
                ' An empty repository skips every input, so the method then only handles the empty
                ' pending list and adds nothing.
                If repItensControleFisico.RowCount > 0 Then
                    repItensControleFisico.Filter = ""
                    ' Single quotes in the code are doubled so a code containing an apostrophe
                    ' still forms a valid filter expression.
                    repItensControleFisico.Filter = "CodIns_icfo = '" & Replace(cbt.CodInsumoCompra, "'", "''") & "'"

                    ' EOF after filtering means the input code has no physical control row, and
                    ' the input is left untouched.
                    If Not repItensControleFisico.DefaultView.EOF Then
                        ' A row with no ABC link counts as 0. It therefore differs from any input
                        ' with a nonzero NumIabc, which takes the link-changed branch.
                        If IsDBNull(repItensControleFisico.GetColumn("NumIabc_icfo")) Then
                            numiabc = 0
                        Else
                            numiabc = repItensControleFisico.GetColumn("NumIabc_icfo")
                        End If
                        If numiabc <> cbt.NumIabc Then

                            ' Selects the records of the same control (NumCfo) whose new ABC item
                            ' is the one the row currently points to. The lambda reads the current
                            ' filtered row on each evaluation.
                            For Each cbi As ControleFisicoMod.Classes.ConsumoInsumoControlado In listaConsumoInsumoControladoAlteracao.Where(Function(c) c.NumCfo = repItensControleFisico.GetColumn("NumCfo_icfo") AndAlso c.NumIAbcNovo = numiabc)
                                'Atualiza Qte Insumo Compra no InsumoOrca com base no fator, ja que foi alterado
                                If cbt.QtdeInsEmPedido > 0 Then
                                    ' Sums every purchase entry sharing this NumIabc and code, not
                                    ' just the current one. For example, entries with 5 and 3 in
                                    ' order give 8. When the current input's own quantity is zero,
                                    ' the record's field keeps its earlier value.
                                    totQtde = (From list In listaInsumoCompra
                                               Where list.NumIabc = cbt.NumIabc AndAlso list.CodInsumoCompra = cbt.CodInsumoCompra AndAlso list.QtdeInsEmPedido > 0
                                               Select list
                                              ).Sum(Function(x) x.QtdeInsEmPedido)
                                    cbi.QtdeTotInsEmPedidoIcf = totQtde
                                End If
                                If cbt.QtdeInsCompraRealizada > 0 Then
                                    totQtde = (From list In listaInsumoCompra
                                               Where list.NumIabc = cbt.NumIabc AndAlso list.CodInsumoCompra = cbt.CodInsumoCompra AndAlso list.QtdeInsCompraRealizada > 0
                                               Select list
                                              ).Sum(Function(x) x.QtdeInsCompraRealizada)
                                    cbi.QtdeTotInsCompraRealizadaIcf = totQtde
                                End If
                                If cbt.QtdeInsEmContrato > 0 Then
                                    totQtde = (From list In listaInsumoCompra
                                               Where list.NumIabc = cbt.NumIabc AndAlso list.CodInsumoCompra = cbt.CodInsumoCompra AndAlso list.QtdeInsEmContrato > 0
                                               Select list
                                              ).Sum(Function(x) x.QtdeInsEmContrato)
                                    cbi.QtdeTotInsEmContratoIcf = totQtde
                                End If
                                ' Runs after all three totals are assigned, so the conversion sees
                                ' the new values.
                                ConverterQtdeConsumoPorItemABC(cbi, qtdeCasaDec)
                            Next

                            'Verifica se o concentimento foi alterado e grava num array para posteriormente gravar no InsumoOrca
                            If listaConsumoInsumoControladoAlteracao.Where(Function(c) c.NumCfo = repItensControleFisico.GetColumn("NumCfo_icfo")).Count = 0 Then
                                ' Adds the input itself, not a copy. On the first pass the loop
                                ' below therefore sees the same object on both sides and moves
                                ' nothing.
                                If listaInsumoCompraNAbc.Where(Function(a) a.NumIabc = cbt.NumIabc AndAlso a.CodInsumoCompra = cbt.CodInsumoCompra).Count = 0 Then
                                    listaInsumoCompraNAbc.Add(cbt)
                                End If
                                ' For a later input with the same pair, a quantity moves into the
                                ' stored entry only if that entry's field is still zero. The later
                                ' input's field is then zeroed. For example, stored order 0 and
                                ' later input 4 give stored 4 and input 0. If stored already holds
                                ' 6, the input keeps its 4.
                                For Each cbn As ControleFisicoMod.Classes.InsumoCompra In listaInsumoCompraNAbc.Where(Function(a) a.NumIabc = cbt.NumIabc AndAlso a.CodInsumoCompra = cbt.CodInsumoCompra)
                                    If cbn.QtdeInsEmPedido = 0 And cbt.QtdeInsEmPedido > 0 Then
                                        cbn.QtdeInsEmPedido = cbt.QtdeInsEmPedido
                                        cbt.QtdeInsEmPedido = 0
                                    End If
                                    If cbn.QtdeInsCompraRealizada = 0 And cbt.QtdeInsCompraRealizada > 0 Then
                                        cbn.QtdeInsCompraRealizada = cbt.QtdeInsCompraRealizada
                                        cbt.QtdeInsCompraRealizada = 0
                                    End If
                                    If cbn.QtdeInsEmContrato = 0 And cbt.QtdeInsEmContrato > 0 Then
                                        cbn.QtdeInsEmContrato = cbt.QtdeInsEmContrato
                                        cbt.QtdeInsEmContrato = 0
                                    End If
                                Next
                            End If

                        End If
                    End If
                End If
            Next

            ' New records built from the pending inputs are appended to the caller's alteration
            ' list, so the caller sees them after return.
            If listaInsumoCompraNAbc.Count > 0 Then
                For Each cbt As Talledex.UAU.Obras.ControleFisicoMod.Classes.ConsumoInsumoControlado In CriarQtdeAlterConvertidaABCListaConsumoInsumoCompra(repCurvaABC, listaInsumoCompraNAbc, qtdeCasaDec)
                    listaConsumoInsumoControladoAlteracao.Add(cbt)
                Next
            End If

        Catch ex As Exception
            ' Rethrows with the original stack trace. The Try block adds no handling of its own,
            ' and the other methods follow the same pattern.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds new InsumoCompra objects from the constructor values plus justificativa. Callers can
    ''' then change quantities, as AtualizaQtdeAlterConvABCTrocaVinculo does when it zeroes them,
    ''' without altering the source list. An empty input gives an empty list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function CopiarlistaInsumoCompra(ByVal listaInsumoCompra As System.Collections.Generic.List(Of Talledex.UAU.Obras.ControleFisicoMod.Classes.InsumoCompra)) As System.Collections.Generic.List(Of Talledex.UAU.Obras.ControleFisicoMod.Classes.InsumoCompra)
        Dim listaInsumoCompraCopia As New List(Of InsumoCompra)
        Dim cit2 As New InsumoCompra
        Try
            For Each cit As Talledex.UAU.Obras.ControleFisicoMod.Classes.InsumoCompra In listaInsumoCompra
                cit2 = New InsumoCompra(cit.CodInsumoCompra, cit.UnidadeInsCompra, cit.QtdeInsEmPedido, cit.QtdeInsCompraRealizada,
                                        cit.CodInsumoABC, cit.NumIabc, cit.UnidadeInsCompra, cit.EmpresaInsCompra, cit.ObraInsCompra, cit.QtdeInsEmContrato,
                                        cit.TipoControle, cit.OrigemChamada)
                cit2.justificativa = cit.justificativa
                listaInsumoCompraCopia.Add(cit2)
            Next
            Return listaInsumoCompraCopia
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método utilizado para atualizar o Tipo de Consumo dos Insumos da tela de Balanço de orçamento.
    ''' Método chamado juntamente com a atualização dos tipos de controle do Controle Físico/Financeiro.
    ''' </summary>
    Public Function AtualizarTipoControleInsumoOrcaPorLista(codigoEmpresa As Integer,
                                                            codigoObra As String,
                                                            numeroOrcametno As Integer) As Talledex.UAU.Comp.ResultadoExecucao

        Try
            Dim resultadoExecucao As Global.Talledex.UAU.Comp.ResultadoExecucao = New Global.Talledex.UAU.Comp.ResultadoExecucao
            Dim controleFisicoOrcamento As ControleFisicoOrcamentoInfo = New ControleFisicoOrcamentoInfo
            Dim itensControleFisicoOrcamento As ItensControleFisicoOrcamento = New ItensControleFisicoOrcamento
            Dim globalCurvaABC As GerCurvaABC = New GerCurvaABC
            Dim repItensCurvaAbc As ItensCurvaABC = New ItensCurvaABC
            Dim gerenciamentoOrcamento As GerOrcamento = New GerOrcamento
            Dim repositorioInsumoOrca As InsumoOrca = New InsumoOrca
            Dim ComandosSQL As ComandosSQLNoQuery = New ComandosSQLNoQuery

            ' Failures surface as exceptions rather than a False result, so a returned value
            ' always carries Sucesso True.
            resultadoExecucao.Sucesso = False

            'Busca o controle físico.
            controleFisicoOrcamento = ConsultarControleFisicoPorEmpresaObra(codigoEmpresa, codigoObra)

            'Busca os itens fisico vinculados no controle físico.
            itensControleFisicoOrcamento = consultarItensControleFisicoPorControleFisico(controleFisicoOrcamento.Num_cfo)

            ' Walks the view's cursor with MoveNext. Nothing is written inside the loop; it only
            ' queues SQL text.
            While itensControleFisicoOrcamento.DefaultView.EOF = False

                ' Rows with no ABC item are skipped. For each linked row two updates are queued.
                ' The first copies Total_iabc into QuantValor_iabc when TipoControle_icfo is 1,
                ' and Quantidade_iabc for any other value. The second sets the budget input's
                ' control type.
                If itensControleFisicoOrcamento.NumIabc_icfo > 0 Then

                    'Popula lista de itens fisico.
                    ComandosSQL.AdicionarComando(MontarUpdateQuantidadePorTipoControleItensCurvaAbc(itensControleFisicoOrcamento.NumIabc_icfo, If(itensControleFisicoOrcamento.TipoControle_icfo = 1, "Total_iabc", "Quantidade_iabc")))
                    ComandosSQL.AdicionarComando(MontarUpdateTipoControleInsumoOrca(codigoEmpresa, codigoObra, numeroOrcametno, itensControleFisicoOrcamento.NumIabc_icfo, itensControleFisicoOrcamento.TipoControle_icfo))

                End If
                itensControleFisicoOrcamento.MoveNext()

            End While

            ' The database is touched only here, with every queued statement run in a single call.
            ' An empty queue still reaches this call.
            ComandosSQL.ExecutarComandos("ItensCurvaABC")
            resultadoExecucao.Sucesso = True
            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Sucesso starts True, so when no direct-billing items exist the method returns success
    ''' without writing anything. Otherwise the result of GravarListaControleFisico is returned. The
    ''' empresa Integer is narrowed to Short for the query, and a value above 32767 raises an
    ''' overflow.
    ''' </summary>
    Public Function CalcularFaturamentoDiretoNaLista(ByVal empresa As Integer, ByVal obra As String) As Comp.ResultadoExecucao
        '''Atualiza a pagina de Controle Fisico com os insumos referentes ao faturamento direto
        Dim resultado As New Comp.ResultadoExecucao
        Dim calcConsumoInsumo As New ControleFisicoMod.Classes.CalculoConsumoInsumo
        Try
            resultado.Sucesso = True
            ' The rows are stored in the instance field _listaItensControleFisicoOrcamento,
            ' replacing any list the instance held before. Only then are the temp table built and
            ' the list saved.
            _listaItensControleFisicoOrcamento = ConsultarInsumosVinculadosNoFaturamentoDireto(empresa, obra).GetToList(Of Repositorio.ItensControleFisicoOrcamentoInfo)
            If _listaItensControleFisicoOrcamento.Count > 0 Then
                CriarTabTempAuxItensControleFisico()
                resultado = GravarListaControleFisico(empresa, obra, Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, True)
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns full physical control rows whose ABC item and control pair appears in either of two
    ''' sources. The first source is contract advances, where process items with the same input code
    ''' belong to the active ABC curve (atinat_abc = 1) of the company and site. The second is
    ''' quotation temp rows of orders with tipo_ped 1.
    ''' </summary>
    Public Function ConsultarInsumosVinculadosNoFaturamentoDireto(empresa As Short, obra As String) As Talledex.UAU.Repositorio.ItensControleFisicoOrcamento
        Dim sql As String
        Dim itemControleFisico As New Talledex.UAU.Repositorio.ItensControleFisicoOrcamento

        Try
            ' The quotation branch keeps temp rows that are not excluded, are in stages 0 to 4,
            ' and have no matching itenscontratocotins row. The LEFT JOIN with empresa_itcontcot
            ' IS NULL filters out any row that has a contract quotation link. UNION removes rows
            ' repeated across branches, and DISTINCT reduces them to pairs. The outer query then
            ' joins those pairs back to return every column of each matching row. The site is
            ' quote-escaped, while the company is inserted as a number.
            sql = String.Format("SELECT DISTINCT ItemsControleFisico.NumIabc_icfo, ItemsControleFisico.NumCfo_icfo " &
                                "FROM   (SELECT ItemsControleFisico.* " &
                                "        FROM   adiantamentocontrato AS AdCtr " &
                                "               INNER JOIN itens_proc AS ItensProc " &
                                "                       ON ItensProc.empresa_item = AdCtr.empresa_adcont " &
                                "                          AND ItensProc.obraproc_item = AdCtr.obra_adcont " &
                                "                          AND ItensProc.numproc_item = AdCtr.numproc_adcont " &
                                "               INNER JOIN insumosgeral AS InsG " &
                                "                       ON ItensProc.codinsproc_item = InsG.cod_ins " &
                                "               INNER JOIN curvaabc " &
                                "                       ON curvaabc.empresaorc_abc = AdCtr.empresa_adcont " &
                                "                          AND curvaabc.obraorc_abc = AdCtr.obra_adcont " &
                                "                          AND curvaabc.atinat_abc = 1 " &
                                "               INNER JOIN itenscurvaabc AS ItensABC " &
                                "                       ON ItensABC.numabc_iabc = curvaabc.num_abc " &
                                "               INNER JOIN itenscontrolefisicoorcamento AS ItemsControleFisico " &
                                "                       ON ItemsControleFisico.codins_icfo = ItensProc.codinsproc_item " &
                                "                          AND ItemsControleFisico.numiabc_icfo = ItensABC.num_iabc " &
                                "      WHERE  AdCtr.empresa_adcont = {0} " &
                                "            AND AdCtr.obra_adcont = '{1}' " &
                                "     UNION " &
                                "     SELECT ItensControleFisico.* " &
                                "      FROM   itenscontrolefisicoorcamento AS ItensControleFisico " &
                                "        INNER JOIN (SELECT empresa_temp, " &
                                "                           obra_ped, " &
                                "                           insumo_temp " &
                                "                    FROM   itenscot_temp " &
                                "                           LEFT JOIN itenscontratocotins " &
                                "                                  ON empresa_itcontcot = empresa_temp " &
                                "                                     AND cotacao_itcontcot = cotacao_temp " &
                                "                                     AND codins_itcontcot = insumo_temp " &
                                "                           INNER JOIN pedidos " &
                                "                                   ON pedidos.empresa_ped = empresa_temp " &
                                "                                      AND pedidos.obra_ped = obra_temp " &
                                "                                      AND pedidos.cod_ped = numpedido_temp " &
                                "                                      AND pedidos.tipo_ped = 1 " &
                                "                    WHERE  excluido_temp = 0 " &
                                "                           AND estagio_temp IN( 0, 1, 2, 3, 4 ) " &
                                "                           AND empresa_itcontcot IS NULL " &
                                "                           AND empresa_temp = {2} " &
                                "                           AND obra_temp = '{3}') AS PedidosFatDireto " &
                                "                ON PedidosFatDireto.insumo_temp = ItensControleFisico.codins_icfo " &
                                "        INNER JOIN itenscurvaabc " &
                                "                ON itenscurvaabc.num_iabc = ItensControleFisico.numiabc_icfo " &
                                "        INNER JOIN curvaabc " &
                                "    ON curvaabc.empresaorc_abc = PedidosFatDireto.empresa_temp " &
                                "       AND curvaabc.obraorc_abc = PedidosFatDireto.obra_ped " &
                                "       AND curvaabc.num_abc = itenscurvaabc.numabc_iabc " &
                                " ) AS ItemsControleFisico ", empresa, Replace(obra, "'", "''"), empresa, Replace(obra, "'", "''"))

            'Adiciona a tabela temporária com os itens ABC
            sql = String.Format("SELECT * " &
                                "      FROM itenscontrolefisicoorcamento AS ic " &
                                " INNER JOIN ({0}) AS ItemABC " &
                                "     ON ic.NumIabc_icfo = ItemABC.NumIabc_icfo " &
                                "    AND ic.NumCfo_icfo = ItemABC. NumCfo_icfo ", sql)

            ' The rows are loaded into the repository's default view.
            ' CalcularFaturamentoDiretoNaLista reads them back through GetToList.
            itemControleFisico.loadDefaultView(sql)

            Return itemControleFisico

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The column name goes into the SET clause unquoted, so the statement copies that column
    ''' rather than a literal. For example, Total_iabc with item 42 gives SET QuantValor_iabc =
    ''' Total_iabc WHERE Num_iabc = 42.
    ''' </summary>
    Private Function MontarUpdateQuantidadePorTipoControleItensCurvaAbc(ByVal numIabc As Integer, ByVal colunaValor As String) As String
        Try
            Return String.Format("UPDATE ItensCurvaABC 
                        SET QuantValor_iabc = {0}
                      WHERE Num_iabc = {1}   ", colunaValor, numIabc)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Updates every InsumoOrca row of the given company, site and budget whose input code equals
    ''' the CodigoInsumo_iabc of ABC item NumIAbc. For example, tipoControle 1 and item 42 set
    ''' TipoControle_InsO to 1 on those rows. The site value has its quotes doubled.
    ''' </summary>
    Private Function MontarUpdateTipoControleInsumoOrca(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroOrca As Integer, ByVal NumIAbc As Integer, ByVal tipoControle As Byte) As String
        Try
            Return String.Format("UPDATE InsumoOrca 
                        SET TipoControle_InsO = {0}
                       FROM InsumoOrca
                 INNER JOIN (SELECT CodigoInsumo_iabc FROM  ItensCurvaABC WHERE Num_iabc = {1} ) AS ItemABC
                         ON CodIns_InsO =  CodigoInsumo_iabc
                      WHERE Empresa_InsO = {2}  
                        AND Obra_InsO = '{3}'
                        AND CodOrc_InsO = {4} ", tipoControle, NumIAbc, codigoEmpresa, Replace(codigoObra, "'", "''"), numeroOrca)

        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

End Class
