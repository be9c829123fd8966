' Maps physical-control items to DataTable rows, saves the class's item list inside a thread
' transaction, checks that items' ABC curve links still point at an active curve, and runs lookups
' of items by control, key, input and link state. GravarListaControleFisico is the main path: it
' reads the control header for the company and work, begins the transaction, optionally
' recalculates consumption, creates the header from the active ABC curve when none exists, then
' inserts the list, committing only when both results allow it. The field
' _listaItensControleFisicoOrcamento is read by the save and validation methods, so it must be
' filled before either is called. Several queries are built with String.Format, doubling single
' quotes in string arguments.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Obras.Eventos

Partial Public Class GerControleFisicoOrcamento


    ''' <summary>
    ''' Monta uma linha da DataTable dos itens do controle físico
    ''' </summary>
    Private Function MontarDataRowItensControleFisicoOrcamento(ByVal dtInserirItens As DataTable, ByVal item As Repositorio.ItensControleFisicoOrcamentoInfo) As DataRow
        ' The row starts from the defaults set in CriarDataTableItensControleFisicoOrcamentoRow,
        ' and every one of those fourteen columns is then overwritten from the item.
        Dim Linha As DataRow = CriarDataTableItensControleFisicoOrcamentoRow(dtInserirItens)
        Try
            ' The key falls back to 0 when the property yields Nothing.
            Linha.Item("Num_icfo") = If(IsNothing(item.Num_icfo), 0, item.Num_icfo)
            ' A null or zero ABC item link is stored as DBNull, so an unlinked item has NULL in
            ' NumIabc_icfo, which is what the IS NULL filter in
            ' RetornarQtdeItensDaListaSemVinculos and the positive check in
            ' ValidarCurvaABCAtivaDoVinculo look for.
            Linha.Item("NumIabc_icfo") = If(item.IsColumnNull("NumIabc_icfo") OrElse item.NumIabc_icfo = 0, DBNull.Value, item.NumIabc_icfo)
            Linha.Item("NumCfo_icfo") = item.NumCfo_icfo
            Linha.Item("CodIns_icfo") = item.CodIns_icfo
            Linha.Item("DataCadastro_icfo") = item.DataCadastro_icfo
            Linha.Item("Quem_icfo") = item.Quem_icfo
            Linha.Item("QuantidadeEmPedido_icfo") = item.QuantidadeEmPedido_icfo
            Linha.Item("QuantidadeComprasRealizadas_icfo") = item.QuantidadeComprasRealizadas_icfo
            ' Nullable columns are tested with IsColumnNull before the typed property is read, so
            ' a null source value becomes DBNull rather than being read through the property.
            Linha.Item("DataAlteracaoVinculo_icfo") = If(item.IsColumnNull("DataAlteracaoVinculo_icfo"), DBNull.Value, item.DataAlteracaoVinculo_icfo)
            ' An empty string is treated the same as null and stored as DBNull.
            Linha.Item("QuemAlterou_icfo") = If(item.IsColumnNull("QuemAlterou_icfo") OrElse item.QuemAlterou_icfo = "", DBNull.Value, item.QuemAlterou_icfo)
            Linha.Item("NumJusPadrao_icfo") = If(item.IsColumnNull("NumJusPadrao_icfo"), DBNull.Value, item.NumJusPadrao_icfo)
            Linha.Item("QuantidadeEmContrato_icfo") = item.QuantidadeEmContrato_icfo
            Linha.Item("TipoControle_icfo") = item.TipoControle_icfo
            Linha.Item("Anexos_icfo") = If(item.IsColumnNull("Anexos_icfo"), DBNull.Value, item.Anexos_icfo)
            
            Return Linha
        Catch ex As Exception
            ' Rethrows with Throw, keeping the original stack trace; the catch adds no handling.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cria uma linha para inserir/atualizar um item do controle físico
    ''' </summary>
    Private Function CriarDataTableItensControleFisicoOrcamentoRow(ByVal Tabela As DataTable) As DataRow
        ' NewRow gives a row with the table's schema but does not add it to Tabela, so the caller
        ' must add it; every column named below must exist in the table or the indexer throws.
        Dim Linha As Data.DataRow = Tabela.NewRow

        ' Defaults are zero for numbers, empty strings for text and DBNull for the two dates.
        Linha.Item("Num_icfo") = 0
        Linha.Item("NumIabc_icfo") = 0
        Linha.Item("NumCfo_icfo") = 0
        Linha.Item("CodIns_icfo") = ""
        Linha.Item("DataCadastro_icfo") = DBNull.Value
        Linha.Item("Quem_icfo") = ""
        Linha.Item("QuantidadeEmPedido_icfo") = 0
        Linha.Item("QuantidadeComprasRealizadas_icfo") = 0
        Linha.Item("DataAlteracaoVinculo_icfo") = DBNull.Value
        Linha.Item("QuemAlterou_icfo") = "" 
        Linha.Item("NumJusPadrao_icfo") = 0
        Linha.Item("QuantidadeEmContrato_icfo") = 0
        Linha.Item("TipoControle_icfo") = 0
        Linha.Item("Anexos_icfo") = 0
        
        Return Linha
    End Function

    ''' <summary>
    ''' Gravar os itens da lista do controle físico e financeiro
    ''' </summary>
    ''' <param name="empresa">Empresa</param>
    ''' <param name="codigoObra">Codigo da obra</param>
    ''' <param name="atualizarQtdeVinculada">Se tiver que atualizar quantidade vinculada do vinculo</param>
    Function GravarListaControleFisico(ByVal empresa As Integer, ByVal codigoObra As String, ByVal UsrLogin As String, Optional atualizarQtdeVinculada As Boolean = True) As Comp.ResultadoExecucao
        ' resultado carries the header and item insert outcome and resultadoConsumos the
        ' consumption recalculation outcome; the two are merged before returning.
        Dim resultado As New Comp.ResultadoExecucao()
        Dim resultadoConsumos As New Comp.ResultadoExecucao()
        Dim objCalculoConsumoInsumo As New ControleFisicoMod.Classes.CalculoConsumoInsumo()
        Dim itemControleFisicoOrcamento As New ItensControleFisicoOrcamento
        ' The transaction manager is obtained outside the Try so the Catch can roll it back.
        Dim transaction As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim objCurvaABC As New CurvaABCInfo()

        Try
            Dim objControleFisico As New ControleFisicoOrcamentoInfo()

            ' The existing header is read before the transaction begins; a Num_cfo of 0 means none
            ' exists yet.
            objControleFisico = ConsultarControleFisicoPorEmpresaObra(empresa, codigoObra)

            transaction.BeginTransaction()

            ' Both results start as success, and consumption also as Continua, so when
            ' atualizarQtdeVinculada is False the consumption result never blocks the save.
            resultado.Sucesso = True
            resultadoConsumos.Sucesso = True
            resultadoConsumos.Continua = True

            'Atualização dos consumos de insumos controlados
            If atualizarQtdeVinculada Then
                ' Only the ConsumoRecalculado part of the returned object is kept.
                resultadoConsumos = AtualizarConsumoListaControleFisico(empresa, codigoObra, _listaItensControleFisicoOrcamento).ConsumoRecalculado
            End If

            ' The save proceeds when consumption succeeded, or when it failed but still allows
            ' continuing; for example Sucesso False with Continua True still inserts the items,
            ' and the consumption message is appended at the end.
            If resultadoConsumos.Sucesso Or
               resultadoConsumos.Continua Then


                ' With no header for the company and work, one is created against the active ABC
                ' curve.
                If objControleFisico.Num_cfo = 0 Then
                    objCurvaABC = ConsultarCurvaAbcAtiva(empresa, codigoObra)
                    ' Without an active curve nothing can be registered, so the transaction is
                    ' rolled back and the consumption message is added only when that step failed.
                    If objCurvaABC.Num_abc = 0 Then
                        resultado.Sucesso = False
                        resultado.AddMensagem("Não foi encontrada curva ABC ativa para registro de controle físico/financeiro!")
                        If resultadoConsumos.Sucesso = False Then
                            resultado.AddMensagem(resultadoConsumos.Mensagem)
                        End If

                        transaction.RollbackTransaction()
                        Return resultado
                    Else
                        resultado = New Comp.ResultadoExecucao()
                        ' The header is inserted and then read again so that objControleFisico
                        ' holds the generated Num_cfo used for the item insert.
                        resultado = InserirControleFisico(objCurvaABC.Num_abc)
                        objControleFisico = ConsultarControleFisicoPorEmpresaObra(empresa, codigoObra)
                    End If
                End If

                ' Items are inserted only when the header already existed or was just created
                ' successfully.
                If resultado.Sucesso Then
                    resultado = InserirListaItensControleFisico(objControleFisico.Num_cfo, _listaItensControleFisicoOrcamento)
                End If

            End If

            ' Commit needs both an insert success and a consumption Continua; for example, if
            ' consumption returns Sucesso False and Continua False the block above is skipped,
            ' resultado.Sucesso is still True from the start, but Continua is False, so the work
            ' is rolled back.
            If resultado.Sucesso And resultadoConsumos.Continua Then
                resultado.Continua = True
                transaction.CommitTransaction()
            Else
                resultado.Continua = False
                transaction.RollbackTransaction()
            End If

            ' The returned result is successful only when both steps succeeded, and the
            ' consumption message is appended in every case.
            resultado.Sucesso = resultado.Sucesso And resultadoConsumos.Sucesso
            resultado.Continua = resultado.Continua And resultadoConsumos.Continua
            resultado.AddMensagem(resultadoConsumos.Mensagem)
            Return resultado

        Catch ex As Exception
            ' Any exception rolls back the transaction before being rethrown.
            transaction.RollbackTransaction()
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Validar se a curva ABC que foi usada para criar o vinculo do item Controle físico orçamento está ativa, se está não hove mudanças.
    ''' </summary>
    Function ValidarCurvaABCAtivaDoVinculo() As Comp.ResultadoExecucao
        Dim itemControleFisicoOrcamento As New ItensControleFisicoOrcamentoInfo
        Dim objItensCurvaABC As New ItensCurvaABC()
        Dim resultado As New Comp.ResultadoExecucao()
        Dim objInsumo As New Comp.GerInsumosGeral()
        Dim SQL As New StringBuilder
        Dim objCurvaABC As New GerCurvaABC

        Try
            resultado.Sucesso = True
            ' Only items with a non-null, positive ABC item link are checked; unlinked items are
            ' skipped.
            For Each item As ItensControleFisicoOrcamentoInfo In _listaItensControleFisicoOrcamento
                If Not item.IsColumnNull("NumIabc_icfo") AndAlso item.NumIabc_icfo > 0 Then
                    ' An empty result means the linked ABC item no longer belongs to an active
                    ' curve.
                    Dim resultadoDadosItemCurvaAtiva = ConsultarDadosItemCurvaAtivaPorItemABC(item.NumIabc_icfo)

                    ' Both branches return, so only the first linked item in list order is looked
                    ' up; the result is a failure with a reload message when that item's curve is
                    ' no longer active.
                    If resultadoDadosItemCurvaAtiva.RowCount = 0 Then
                        resultado.AddMensagem("A curva ABC foi atualizada em um outro processo. " & vbCrLf & "É necessário recarregar os dados da tela.")
                        resultado.Sucesso = False
                        Return resultado
                    Else
                        Return resultado
                    End If
                End If
            Next

            ' Reached when no item in the list has a link, which counts as success.
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método para consultar o item de uma curva ABC passando o numero do item de curva ativa.
    ''' </summary>
    ''' <param name="numItemABC">Recebendo número do item da curva ABC </param>
    ''' <returns>Retorna itens da curva ABC </returns>
    Function ConsultarDadosItemCurvaAtivaPorItemABC(ByVal numItemABC As Integer) As ItensCurvaABC
        Dim item As New ItensCurvaABC()
        Dim resultado As New Comp.ResultadoExecucao()
        Try
            ' CurvaABC is joined to the item through NumAbc_iabc equal to Num_abc so that the
            ' curve's status can be filtered.
            item.Joins.Add("CurvaABC", JoinParameter.enumJoinType.LeftJoin)
            item.Joins("CurvaABC").NumAbc_iabc.JoinColumn = "Num_abc"

            item.Where.Num_iabc.Value = numItemABC
            ' The active-status condition on the joined curve drops any item whose curve is not
            ' active, so the left join effectively behaves as a filter.
            item.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "CurvaABC.AtInat_abc ", Data.SqlDbType.TinyInt, WhereParameter.Operand.IGUAL, Enumeradores.EnumCurvaABCAtInat.Ativa)

            ' RowCount is 0 when the item number does not exist or its curve is not active.
            item.Query.Load()

            Return item
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna itens do Controle Físico
    ''' </summary>
    ''' <param name="identificadorControleFisico">Identificador do Controle Físico</param>
    ''' <returns>Itens</returns>
    Public Function consultarItensControleFisicoPorControleFisico(ByVal identificadorControleFisico As Integer) As Repositorio.ItensControleFisicoOrcamento
        Dim itemControleFisicoOrcamento As New ItensControleFisicoOrcamento

        Try
            ' Filters on the header number only, so Load returns every item of that control.
            itemControleFisicoOrcamento.Where.NumCfo_icfo.Value = identificadorControleFisico
            itemControleFisicoOrcamento.Query.Load()
            Return itemControleFisicoOrcamento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the items of the control tied to the active ABC curve of a company and work, for one
    ''' input code and one control type.
    ''' </summary>
    Function ConsultarItensControleFisicoOrcamentoPorInsumoTipoFinanceiro(ByVal empresa As Short, ByVal obra As String, ByVal insumo As String, ByVal tipoControle As Byte) As Repositorio.ItensControleFisicoOrcamento
        Dim itemControleFisicoOrcamento As New ItensControleFisicoOrcamento
        Dim SQL As String
        Try
            ' The chain CurvaABC, ControleFisicoOrcamento, ItensControleFisicoOrcamento restricts
            ' results to the header of the active curve (AtInat_abc = 1); the numeric arguments
            ' are formatted directly and quotes in the work and input codes are doubled.
            SQL = String.Format(" SELECT ItensControleFisicoOrcamento.* FROM CurvaABC 
                     INNER JOIN ControleFisicoOrcamento 
                        ON ControleFisicoOrcamento.NumAbc_cfo = CurvaABC.Num_abc
                     INNER JOIN ItensControleFisicoOrcamento 
                        ON ItensControleFisicoOrcamento.NumCfo_icfo = ControleFisicoOrcamento.Num_cfo
                     WHERE EmpresaOrc_abc = {0} AND ObraOrc_abc = '{1}' AND AtInat_abc = 1 AND CodIns_icfo = '{2}' AND TipoControle_icfo = {3} ", empresa, Replace(obra, "'", "''"), Replace(insumo, "'", "''"), tipoControle)
            ' loadDefaultView runs the raw SQL text instead of the generated Where filters.
            itemControleFisicoOrcamento.loadDefaultView(SQL.ToString())

            Return itemControleFisicoOrcamento
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Looks up a single item by its key Num_icfo; the collection is empty when the key does not
    ''' exist.
    ''' </summary>
    Function consultarItensControleFisicoPorChave(ByVal itemControleFisico As Integer) As Repositorio.ItensControleFisicoOrcamento
        Dim itemControleFisicoOrcamento As New ItensControleFisicoOrcamento

        Try
            itemControleFisicoOrcamento.Where.Num_icfo.Value = itemControleFisico
            itemControleFisicoOrcamento.Query.Load()
            Return itemControleFisicoOrcamento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads items of one control filtered on both item number and ABC item number, with the caller
    ''' choosing the comparison operator for each.
    ''' </summary>
    Public Function consultarItensControleFisicoPorControleFisico(ByVal identificadorControleFisico As Integer,
                                                                  ByVal operadorItensControleFisico As DAL.WhereParameter.Operand,
                                                                  ByVal numItensControleFisico As String,
                                                                  ByVal operadorItensABC As DAL.WhereParameter.Operand,
                                                                  ByVal numItensABC As String) As Repositorio.ItensControleFisicoOrcamento
        Dim itemControleFisicoOrcamento As New ItensControleFisicoOrcamento

        Try
            With itemControleFisicoOrcamento
                .Where.NumCfo_icfo.Value = identificadorControleFisico

                ' The values are passed as strings and compared using the operators the caller
                ' supplies, alongside the header filter.
                .Where.Num_icfo.Value = numItensControleFisico
                .Where.Num_icfo.Operator = operadorItensControleFisico

                .Where.NumIabc_icfo.Value = numItensABC
                .Where.NumIabc_icfo.Operator = operadorItensABC

                ' The three conditions set through Where are applied together by a single Load.
                .Query.Load()
            End With

            'Retorna a consulta para ser usada
            Return itemControleFisicoOrcamento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o controle físico e seus dados para a tela
    ''' </summary>
    ''' <param name="codigoEmpresa">Número da empresa</param>
    ''' <param name="codigoObra">Código da obra</param>
    ''' <returns>Itens do controle físico da obra.</returns>
    Public Function ConsultarItensControleFisicoDetalhePorEmpresaObra(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, Optional orcamentoAnteriorControleFisico As Integer = 0) As ItensControleFisicoOrcamento
        Try
            Dim itensControleFisico As New ItensControleFisicoOrcamento()
            Dim controleFisico As New ControleFisicoOrcamentoInfo()
            Dim SQL As New StringBuilder()

            ' An orcamentoAnteriorControleFisico of 0 selects the default header lookup; any other
            ' value looks up the header for that budget.
            If orcamentoAnteriorControleFisico = 0 Then
                controleFisico = ConsultarControleFisicoPorEmpresaObra(codigoEmpresa, codigoObra)
            Else
                controleFisico = ConsultarControleFisicoPorEmpresaObra(codigoEmpresa, codigoObra, orcamentoAnteriorControleFisico)
            End If

            ' Without a header the query is skipped and an empty collection is returned.
            If controleFisico.Num_cfo > 0 Then
                With SQL
                    .AppendLine(" SELECT ItensControleFisicoOrcamento.Num_icfo, ItensControleFisicoOrcamento.NumCfo_icfo, ItensControleFisicoOrcamento.CodIns_icfo,  ")
                    .AppendLine("   InsumosGeral.Descr_ins, UnidInsumoGeral.CodUn_UnIns AS Unid_ins, InsumosGeral.Categ_ins, CategoriasDeInsumo.Desc_cger,")
                    .AppendLine("   ItensControleFisicoOrcamento.QuantidadeEmPedido_icfo, ItensControleFisicoOrcamento.QuantidadeComprasRealizadas_icfo,")
                    ' The ig and cdi aliases give the description and category of the input linked
                    ' through the ABC curve, distinct from the item's own input and category
                    ' above.
                    .AppendLine("   ItensCurvaABC.CodigoInsumo_iabc, ig.Descr_ins As DescVinc, ItensCurvaABC.CodUn_iabc, ig.Categ_ins As CategVinc, cdi.Desc_cger AS DescCategVinc,")

                    .AppendLine("   ItensControleFisicoOrcamento.Quem_icfo, ItensControleFisicoOrcamento.DataCadastro_icfo,")
                    .AppendLine("   ItensControleFisicoOrcamento.QuemAlterou_icfo, ItensControleFisicoOrcamento.DataAlteracaoVinculo_icfo,")

                    ' The linked quantity is divided by QuantValor_iabc; NULLIF turns a zero
                    ' divisor into NULL and COALESCE then returns 0, so 120 linked of 120 gives 1
                    ' and a QuantValor of 0 gives 0 instead of an error.
                    .AppendLine("   COALESCE(ItensCurvaABC.QuantidadeVinculada_iabc / NULLIF(ItensCurvaABC.QuantValor_iabc, 0), 0) As PercConsumido_iabc, ")
                    ' saldo is QuantValor minus the linked quantity, e.g. 120 minus 30 gives 90;
                    ' for unlinked items these curve columns come back NULL.
                    .AppendLine("   ItensControleFisicoOrcamento.NumIabc_icfo, ItensCurvaABC.Quantidade_iabc, ItensCurvaABC.QuantidadeVinculada_iabc, (ItensCurvaABC.QuantValor_iabc - ItensCurvaABC.QuantidadeVinculada_iabc) AS saldo, ")

                    .AppendLine("   ItensControleFisicoOrcamento.quantidadeEmContrato_icfo, ItensControleFisicoOrcamento.TipoControle_icfo, ItensControleFisicoOrcamento.Anexos_icfo, CurvaABC.CodOrc_abc, ItensCurvaABC.QuantValor_iabc")
                    .AppendLine(" FROM ItensControleFisicoOrcamento ")
                    ' Left joins keep items without an ABC link, while the inner join on
                    ' InsumosGeral leaves out items whose input code has no InsumosGeral row.
                    .AppendLine("   LEFT Join ItensCurvaABC ON ItensCurvaABC.Num_iabc = ItensControleFisicoOrcamento.NumIabc_icfo ")
                    .AppendLine("   LEFT JOIN CurvaABC ON CurvaABC.Num_abc = ItensCurvaABC.NumAbc_iabc ")
                    .AppendLine("   INNER Join InsumosGeral ON InsumosGeral.Cod_ins = ItensControleFisicoOrcamento.CodIns_icfo ")
                    ' Only the default unit of the input is joined, giving at most one unit row
                    ' per default unit.
                    .AppendLine("   LEFT JOIN UnidInsumoGeral ON UnidInsumoGeral.CodIns_UnIns = ItensControleFisicoOrcamento.CodIns_icfo And UnidInsumoGeral.Padrao_UnIns = 1")
                    .AppendLine("   LEFT Join CategoriasDeInsumo ON CategoriasDeInsumo.Codigo_cger = InsumosGeral.Categ_ins")
                    .AppendLine("   LEFT Join InsumosGeral ig ON ig.Cod_ins = ItensCurvaABC.CodigoInsumo_iabc ")
                    .AppendLine("   LEFT Join CategoriasDeInsumo cdi ON cdi.Codigo_cger = ig.Categ_ins")
                    ' Num_cfo is an integer read from the header, concatenated into the filter.
                    .AppendLine(" WHERE ItensControleFisicoOrcamento.NumCfo_icfo = " & controleFisico.Num_cfo)
                End With

                itensControleFisico.loadDefaultView(SQL.ToString())
            End If

            Return itensControleFisico
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Faz a remapeamento do vinculo da lista físico financeiro
    ''' com novo item de curva ABC, quando é feita uma atualização
    ''' no módulo de gestão.
    ''' </summary>
    ''' <param name="empresa">Número da empresa</param>
    ''' <param name="codigoObra">Número da obra da empresa</param>
    ''' <param name="numCurvaAbc">Número da curva ABC</param>
    ''' <returns>Resultado da execução</returns>
    Public Function AtualizarVinculoListaControleFisicoPorCurvaABCEGestao(ByVal empresa As Integer, ByVal codigoObra As String,
                                                                          ByVal numCurvaAbc As Integer, ByVal UsrLogin As String,
                                                                          ByVal numOrcamento As Integer) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Try
            ' A status message is raised for the caller before any work starts.
            EventosStatusProcessamentoControleFisicoValue.onExecutarAcao("Atualizando os vínculos da lista de insumos controlados...")
            resultado.Sucesso = True

            Dim objControleFisico As ControleFisicoOrcamentoInfo = ConsultarControleFisicoPorEmpresaObra(empresa, codigoObra, numOrcamento)

            ' When the budget has no header nothing is changed and the result stays successful.
            If objControleFisico.Num_cfo <> 0 Then

                ' The header is repointed to the new curve and saved first; items are remapped
                ' only if that save succeeds.
                objControleFisico.NumAbc_cfo = numCurvaAbc

                resultado = AlterarControleFisico(objControleFisico)

                If resultado.Sucesso Then
                    ' The remapped item list is built from the new curve for this header and user.
                    Dim listaItens As List(Of ItensControleFisicoOrcamentoInfo) = ObterItensControleFisicoAtualizadosPorCurvaABC(numCurvaAbc, objControleFisico.Num_cfo, UsrLogin)

                    ' The new list goes through the same insert routine used when saving the list.
                    resultado = InserirListaItensControleFisico(objControleFisico.Num_cfo, listaItens)
                End If

            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna a quantidade de itens na lista físico/financeiro que não tem vínculo com a curva ABC ativa do orçamento.
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da empresa</param>
    ''' <param name="codigoObra">Código da obra</param>
    ''' <param name="identificadorControleFisico">Identificador do controle físico</param>
    ''' <returns>(Quantidade de itens, Mensagem Notificação)</returns>
    Public Function RetornarQtdeItensDaListaSemVinculos(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal identificadorControleFisico As Integer) As (Integer, String)
        Dim listaSemVinculos As New ItensControleFisicoOrcamento

        Try
            ' COUNT(*) OVER() repeats the total row count on every row, so one query yields both
            ' the count and each item's "code - description" text, for items of the header whose
            ' ABC link is NULL.
            listaSemVinculos.loadDefaultView(String.Format("SELECT COUNT(*) OVER() QTDE, ic.CodIns_icfo + ' - ' + ig.Descr_ins AS CodIns_icfo
                                    FROM ItensControleFisicoOrcamento ic
                                    INNER JOIN ControleFisicoOrcamento c ON c.Num_cfo = ic.NumCfo_icfo
                                    INNER JOIN CurvaABC ca ON ca.Num_abc = c.NumAbc_cfo
    					INNER JOIN InsumosGeral ig ON ic.CodIns_icfo = ig.Cod_ins
                                    INNER JOIN obras o ON o.Empresa_obr = ca.EmpresaOrc_abc
                                    AND o.cod_obr = ca.ObraOrc_abc 
    					LEFT JOIN ItensCurvaABC ica ON ica.NumAbc_iabc = ca.Num_abc AND ica.Num_iabc = ic.NumIabc_icfo
    					LEFT JOIN CInsOrca cio ON ca.EmpresaOrc_abc = cio.Empresa_cio 
                                    AND ca.ObraOrc_abc = cio.Obra_cio 
                                    AND ca.CodOrc_abc = cio.NumOrca_cio	
                                    AND ica.CodigoInsumo_iabc = cio.Ins_cio
                                    WHERE ic.NumIabc_icfo IS NULL
                                    AND ca.EmpresaOrc_abc = {0} 
                                    AND ca.ObraOrc_abc = '{1}'
                                    AND ic.NumCfo_icfo = {2}", codigoEmpresa, Replace(codigoObra, "'", "''"), identificadorControleFisico))

            ' No rows means every item is linked, returned as (0, "").
            If listaSemVinculos.RowCount = 0 Then
                Return (0, "")
            Else
                ' Each row's combined code and description text is collected in query order.
                Dim lista As List(Of String) = listaSemVinculos.GetDataTable.AsEnumerable().Select(Function(item) New ItensControleFisicoOrcamentoInfo With {.CodIns_icfo = item("CodIns_icfo")}).Select(Function(x) x.CodIns_icfo).ToList()

                ' The count is read from the QTDE column and the texts are joined with commas; two
                ' unlinked items "A - X" and "B - Y" give (2, "A - X, B - Y").
                Return (listaSemVinculos.GetColumn("QTDE"), String.Join(", ", lista.ToArray))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna mensagem de quais itens não tem vínculo com a curva ABC ativa do orçamento.
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da empresa</param>
    ''' <param name="codigoObra">Código da obra</param>
    ''' <param name="identificadorControleFisico">Identificador do controle físico</param>
    Public Function RetornarMensagemItensDaListaSemVinculos(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal identificadorControleFisico As Integer) As ResultadoExecucao
        Dim vSQL As New SqlClientEntity
        Dim rs As New UAUADODB.Recordset
        Dim SQL As New StringBuilder
        Dim mensagem As New StringBuilder
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = True

            ' Selects items that are linked to an ABC item of their header's curve but whose
            ' linked input has no CInsOrca row in that curve's budget, meaning the input was
            ' removed from the budget.
            SQL.Append(String.Format("SELECT ic.CodIns_icfo + ' - ' + ig.Descr_ins AS CodIns_icfo
                                    FROM ItensControleFisicoOrcamento ic
                                    INNER JOIN ControleFisicoOrcamento c ON c.Num_cfo = ic.NumCfo_icfo
                                    INNER JOIN CurvaABC ca ON ca.Num_abc = c.NumAbc_cfo
									INNER JOIN InsumosGeral ig ON ic.CodIns_icfo = ig.Cod_ins
                                    INNER JOIN obras o ON o.Empresa_obr = ca.EmpresaOrc_abc
                                    AND o.cod_obr = ca.ObraOrc_abc 
									INNER JOIN ItensCurvaABC ica ON ica.NumAbc_iabc = ca.Num_abc AND ica.Num_iabc = ic.NumIabc_icfo
									LEFT JOIN CInsOrca cio ON ca.EmpresaOrc_abc = cio.Empresa_cio 
                                    AND ca.ObraOrc_abc = cio.Obra_cio 
                                    AND ca.CodOrc_abc = cio.NumOrca_cio	
                                    AND ica.CodigoInsumo_iabc = cio.Ins_cio
                                    WHERE cio.Ins_cio IS NULL
                                    AND ca.EmpresaOrc_abc = {0} 
                                    AND ca.ObraOrc_abc = '{1}'
                                    AND ic.NumCfo_icfo = {2}", codigoEmpresa, Replace(codigoObra, "'", "''"), identificadorControleFisico))

            ' The query runs as plain command text through an ADO recordset.
            rs = vSQL.LoadSqlRecordset(SQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

            ' With no rows the result stays successful with no message; otherwise a header and one
            ' line per item are written.
            If Not rs.EOF Then
                mensagem.AppendLine("Os itens abaixo estão na lista físico/financeiro sem vínculo com o orçamento, devido à exclusão dos itens do orçamento.")
                mensagem.AppendLine("Itens: ")
                mensagem.AppendLine(" ")
                While Not rs.EOF
                    mensagem.AppendLine(rs.Fields("CodIns_icfo").Value)
                    rs.MoveNext()
                End While

                ' Sucesso False here signals a notification for the user rather than an error; the
                ' item list is in Mensagem.
                resultado.Sucesso = False
                resultado.Mensagem = mensagem.ToString()
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
