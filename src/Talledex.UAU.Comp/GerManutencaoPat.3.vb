' Reads maintenance items (ItensManut) through the query builder and writes them back.
' ConsultarItensManutencao filters by paired maintenance/asset numbers given as comma lists.
' ConsultarItensManutencaoVincPedidoCotacao chains three helpers in a fixed order:
' MontarRelacionamentos adds the joins, MontarLista pairs the comma lists into ItensManutInfo
' objects, and MontarClausulaWhere turns them into WHERE terms.
' ConsultarManutencoesApartirItensPedido reuses that query with DefinirColunasExternamente set,
' then adds its own grouped columns and loads. GravarItensManutencao reconciles stored items
' against an incoming list under the thread's transaction manager.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerManutencaoPat

    ''' <summary>
    ''' Builds one grouped OR term per maintenance/asset pair. The pairs come from two comma lists
    ''' matched by position, so "10,11" with "5,6" gives (NumMnt=10 AND NumPat=5) OR (NumMnt=11 AND
    ''' NumPat=6). If either string is null or empty, no pair filter is added at all.
    ''' EnviadoParaCotacao acts as a three-way switch: 0 keeps rows with an order number, 1 keeps
    ''' rows without one, and any other value (the default 2) leaves that column unfiltered.
    ''' </summary>
    Public Function ConsultarItensManutencao(ByVal NumeroManutencao As String, ByVal NumeroPatrimonio As String,
                                             Optional ByVal ACotar As Boolean = True,
                                             Optional ByVal EnviadoParaCotacao As Integer = 2) As ItensManut

        Dim ItensManutencao As New ItensManut
        Dim ListaMnt() As String
        Dim ListaPat() As String
        Dim Contador As Integer
        Dim ItensManutencaoSelecionado As ItensManutInfo
        Dim ListaItensManutencao As New List(Of ItensManutInfo)
        Dim NumItensMnt As WhereParameter
        Dim NumPatItensMnt As WhereParameter

        Try
            If (Not String.IsNullOrEmpty(NumeroManutencao)) AndAlso (Not String.IsNullOrEmpty(NumeroPatrimonio)) Then
                ListaMnt = NumeroManutencao.Split(",")
                ListaPat = NumeroPatrimonio.Split(",")
                ' The loop is bounded by the maintenance list, so the asset list needs at least as
                ' many entries. Extra asset entries are ignored.
                For Contador = 0 To ListaMnt.Length - 1
                    ItensManutencaoSelecionado = New ItensManutInfo
                    ItensManutencaoSelecionado.NumMnt_ItensMnt = ListaMnt(Contador)
                    ItensManutencaoSelecionado.NumPat_ItensMnt = ListaPat(Contador)
                    ListaItensManutencao.Add(ItensManutencaoSelecionado)
                Next

                ' Contador is reused here to mark the first group, which must not be preceded by
                ' OR.
                Contador = 0
                With ItensManutencao
                    .Query.OpenParenthesis()
                    For Each ItensManutSelec In ListaItensManutencao
                        If Contador > 0 Then
                            .Query.AddConjunction(WhereParameter.Conj.OR_)
                        End If
                        .Query.OpenParenthesis()

                        NumItensMnt = New WhereParameter(ItensManut.ColumnNames.NumMnt_ItensMnt,
                                                         ItensManut.Parameters.NumMnt_ItensMnt)
                        NumItensMnt.Value = ItensManutSelec.NumMnt_ItensMnt
                        ItensManutencao.Query.AddWhereParemeter(NumItensMnt)

                        NumPatItensMnt = New WhereParameter(ItensManut.ColumnNames.NumPat_ItensMnt,
                                                            ItensManut.Parameters.NumPat_ItensMnt)
                        ' AND ties the asset term to the maintenance term inside the same pair's
                        ' parentheses.
                        NumPatItensMnt.Conjuction = WhereParameter.Conj.AND_
                        NumPatItensMnt.Value = ItensManutSelec.NumPat_ItensMnt
                        ItensManutencao.Query.AddWhereParemeter(NumPatItensMnt)

                        .Query.CloseParenthesis()

                        Contador += 1
                    Next

                    .Query.CloseParenthesis()
                End With
            End If

            ' With ACotar False, items are returned whatever their Cotar value.
            If ACotar Then
                ItensManutencao.Where.Cotar_ItensMnt.Operator = WhereParameter.Operand.Equal
                ItensManutencao.Where.Cotar_ItensMnt.Value = 1
            End If

            If EnviadoParaCotacao = 0 Then
                ItensManutencao.Where.NumPedido_ItensMnt.Operator = WhereParameter.Operand.NotEqual_IsNotNull
            ElseIf EnviadoParaCotacao = 1 Then
                ItensManutencao.Where.NumPedido_ItensMnt.Operator = WhereParameter.Operand.Equal_IsNull
            End If

            ' The query runs only here, after every filter is in place, so conditions set after
            ' this call do not affect the returned rows.
            ItensManutencao.Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try

        Return ItensManutencao
    End Function

    ''' <summary>
    ''' Query for maintenance items linked to quotation/order rows. NumeroItemPedido defaults to
    ''' Nothing, which for Short is 0, so the item-of-order filter applies only to positive values.
    ''' When DefinirColunasExternamente is True, no result columns or ordering are set and Load is
    ''' not called. The caller must then add columns and call Query.Load itself, as
    ''' ConsultarManutencoesApartirItensPedido does.
    ''' </summary>
    Public Function ConsultarItensManutencaoVincPedidoCotacao(ByVal CodigoEmpresa As String, ByVal CodigoObra As String,
                                                              ByVal NumeroPedido As String, ByVal CodigoInsumo As String,
                                                              Optional ByVal NumeroItemPedido As Short = Nothing,
                                                              Optional DefinirColunasExternamente As Boolean = False,
                                                              Optional ByVal usarPamametros As Boolean = True) As ItensManut


        Dim ItensManutencao As New ItensManut
        Dim Pedido As New Repositorio.Pedidos
        Dim Manutencao As New Repositorio.Manutencao
        Dim Patrimonio As New Repositorio.Patrimonio

        Dim ListaItens As New List(Of ItensManutInfo)

        Try
            With ItensManutencao
                'Montar os relacionamentos
                MontarRelacionamentosConsItensManutVincPedCotacao(ItensManutencao)
                ' The default column set is every column of the joined Manutencao, Patrimonio and
                ' InsumosGeral tables, sorted by maintenance number.
                If Not DefinirColunasExternamente Then
                    .Joins(ItensManut.Relations.Manutencao.TableAlias).AddResultColumn("*")
                    .Joins(ItensManut.Relations.Patrimonio.TableAlias).AddResultColumn("*")
                    .Joins(ItensManut.Relations.InsumosGeral.TableAlias).AddResultColumn("*")

                    .Query.AddOrderBy(Repositorio.Manutencao.ColumnNames.Num_Mnt, WhereParameter.Dir.ASC)
                End If

                ' An empty list comes back when any of the four strings is null or empty. The
                ' WHERE then carries only the order-type term.
                ListaItens = MontarListaParametrosConsItensManutVincPedCotacao(CodigoEmpresa, CodigoObra, NumeroPedido, CodigoInsumo)

                ' Pedido is a separate repository whose Where fields are added to this query's
                ' WHERE. This only makes sense because the joins added above bring in the Pedidos
                ' table.
                MontarClausulaWhereConsItensManutVincPedCotacao(ItensManutencao, Pedido, ListaItens, usarPamametros)

                If NumeroItemPedido > 0 Then
                    ItensManutencao.Where.ItemPed_ItensMnt.Operator = WhereParameter.Operand.Equal
                    ItensManutencao.Where.ItemPed_ItensMnt.Value = NumeroItemPedido
                End If

                If Not DefinirColunasExternamente Then
                    .Query.Load("AND")
                End If

            End With

            Return ItensManutencao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Adds five inner joins: maintenance by number and asset, asset, input (insumo), the temporary
    ''' quotation items by company/work/input/order/order item, and orders. Because every join is
    ''' Inner, an item lacking a matching row in any of these tables is left out of the result. The
    ''' Pedidos join is added last because its conditions point at the ItensCot_temp join, which
    ''' must already exist in the Joins collection.
    ''' </summary>
    Public Sub MontarRelacionamentosConsItensManutVincPedCotacao(ByVal ItensManutencao As ItensManut)
        Try
            With ItensManutencao
                .Joins.Add(ItensManut.Relations.Manutencao.TableAlias, DAL.JoinParameter.enumJoinType.Inner)
                .Joins(ItensManut.Relations.Manutencao.TableAlias).NumMnt_ItensMnt.JoinColumn =
                    Repositorio.Manutencao.ColumnNames.Num_Mnt
                .Joins(ItensManut.Relations.Manutencao.TableAlias).NumPat_ItensMnt.JoinColumn =
                    Repositorio.Manutencao.ColumnNames.NumPat_Mnt

                .Joins.Add(ItensManut.Relations.Patrimonio.TableAlias, DAL.JoinParameter.enumJoinType.Inner)
                .Joins(ItensManut.Relations.Patrimonio.TableAlias).NumPat_ItensMnt.JoinColumn =
                    Repositorio.Patrimonio.ColumnNames.Num_Pat

                .Joins.Add(ItensManut.Relations.InsumosGeral.TableAlias, DAL.JoinParameter.enumJoinType.Inner)
                .Joins(ItensManut.Relations.InsumosGeral.TableAlias).Insumo_ItensMnt.JoinColumn =
                    Repositorio.InsumosGeral.ColumnNames.Cod_ins

                .Joins.Add(ItensManut.Relations.ItensCot_temp.TableAlias, DAL.JoinParameter.enumJoinType.Inner)
                .Joins(ItensManut.Relations.ItensCot_temp.TableAlias).Empresa_ItensMnt.JoinColumn =
                    Repositorio.ItensCot_temp.ColumnNames.Empresa_temp
                .Joins(ItensManut.Relations.ItensCot_temp.TableAlias).Obra_ItensMnt.JoinColumn = Repositorio.ItensCot_temp.ColumnNames.Obra_temp
                .Joins(ItensManut.Relations.ItensCot_temp.TableAlias).Insumo_ItensMnt.JoinColumn =
                    Repositorio.ItensCot_temp.ColumnNames.Insumo_temp
                .Joins(ItensManut.Relations.ItensCot_temp.TableAlias).NumPedido_ItensMnt.JoinColumn =
                    Repositorio.ItensCot_temp.ColumnNames.NumPedido_temp
                .Joins(ItensManut.Relations.ItensCot_temp.TableAlias).ItemPed_ItensMnt.JoinColumn =
                    Repositorio.ItensCot_temp.ColumnNames.ItemPed_Temp

                ' These Pedidos conditions compare against ItensCot_temp columns rather than
                ' ItensManut columns, linking orders to the quotation rows by company, work and
                ' order code.
                .Joins.Add(ItensManut.Relations.Pedidos.TableAlias, DAL.JoinParameter.enumJoinType.Inner)
                .Joins(ItensManut.Relations.Pedidos.TableAlias).AddJoinCondition(
                    .Joins(ItensManut.Relations.ItensCot_temp.TableAlias), Repositorio.ItensCot_temp.Parameters.Empresa_temp,
                    WhereParameter.Operand.Equal).JoinColumn =
                    Repositorio.Pedidos.ColumnNames.Empresa_ped
                .Joins(ItensManut.Relations.Pedidos.TableAlias).AddJoinCondition(
                    .Joins(ItensManut.Relations.ItensCot_temp.TableAlias), Repositorio.ItensCot_temp.Parameters.Obra_temp,
                    WhereParameter.Operand.Equal).JoinColumn =
                    Repositorio.Pedidos.ColumnNames.Obra_ped
                .Joins(ItensManut.Relations.Pedidos.TableAlias).AddJoinCondition(
                    .Joins(ItensManut.Relations.ItensCot_temp.TableAlias), Repositorio.ItensCot_temp.Parameters.NumPedido_temp,
                    WhereParameter.Operand.Equal).JoinColumn =
                    Repositorio.Pedidos.ColumnNames.Cod_ped

            End With
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Splits four comma lists and pairs them by position into one ItensManutInfo per entry. The
    ''' loop length comes from the company list, so the other three need at least as many entries.
    ''' For example, "1,1", "A,B", "30,31", "X,Y" yield two items: (1,A,30,X) and (1,B,31,X→Y).
    ''' </summary>
    Private Function MontarListaParametrosConsItensManutVincPedCotacao(ByVal CodigoEmpresa As String,
                                                                       ByVal CodigoObra As String,
                                             ByVal NumeroPedido As String, ByVal CodigoInsumo As String) As List(Of ItensManutInfo)
        Dim ListaEmp() As String
        Dim ListaObr() As String
        Dim ListaPed() As String
        Dim ListaIns() As String
        Dim Contador As Long
        Dim ItemManutencao As ItensManutInfo
        Dim ListaItensManutencao As New List(Of ItensManutInfo)

        Try
            ' The pairing runs only when all four strings are non-empty; otherwise the list
            ' returned is empty.
            If (Not String.IsNullOrEmpty(CodigoEmpresa)) AndAlso (Not String.IsNullOrEmpty(CodigoObra)) AndAlso
               (Not String.IsNullOrEmpty(NumeroPedido)) AndAlso (Not String.IsNullOrEmpty(CodigoInsumo)) Then
                ListaEmp = CodigoEmpresa.Split(",")
                ListaObr = CodigoObra.Split(",")
                ListaPed = NumeroPedido.Split(",")
                ListaIns = CodigoInsumo.Split(",")
                For Contador = 0 To ListaEmp.Length - 1
                    ItemManutencao = New ItensManutInfo
                    ItemManutencao.Empresa_ItensMnt = ListaEmp(Contador)
                    ItemManutencao.Obra_ItensMnt = ListaObr(Contador)
                    ItemManutencao.NumPedido_ItensMnt = ListaPed(Contador)
                    ItemManutencao.Insumo_ItensMnt = ListaIns(Contador)
                    ListaItensManutencao.Add(ItemManutencao)
                Next
            End If

            Return ListaItensManutencao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Appends Tipo_ped = 7 unconditionally, then, for a non-empty list, AND ( group1 OR group2 ...
    ''' ). Each group holds the input, company, work and order code of one item. usarPamametros is
    ''' copied onto every term's UseParameter, deciding whether values are sent as parameters.
    ''' </summary>
    Private Sub MontarClausulaWhereConsItensManutVincPedCotacao(ByVal RepItensManut As ItensManut, ByVal RepPedidos As Pedidos,
                                                                ByVal ListaParametros As List(Of ItensManutInfo),
                                                                Optional ByVal usarPamametros As Boolean = True)

        Dim Contador As Long

        Try
            With RepItensManut
                RepPedidos.Where.Tipo_ped.Value = 7
                RepPedidos.Where.Tipo_ped.UseParameter = usarPamametros
                RepItensManut.Query.AddWhereParemeter(RepPedidos.Where.Tipo_ped)

                Contador = 0
                ' With an empty list nothing but the order-type term is added, so no extra
                ' parentheses or conjunction are left open.
                If ListaParametros.Count > 0 Then
                    .Query.AddConjunction(WhereParameter.Conj.AND_)
                    .Query.OpenParenthesis()
                    For Each Item In ListaParametros
                        ' The first group opens without OR. Later groups are prefixed by OR so
                        ' that any single item's match qualifies.
                        If Contador = 0 Then
                            .Query.OpenParenthesis()

                            .Where.Insumo_ItensMnt.Value = Item.Insumo_ItensMnt
                            .Where.Insumo_ItensMnt.UseParameter = usarPamametros
                        Else
                            .Query.AddConjunction(WhereParameter.Conj.OR_)
                            .Query.OpenParenthesis()

                            .Where.Insumo_ItensMnt.Value = Item.Insumo_ItensMnt
                            .Where.Insumo_ItensMnt.UseParameter = usarPamametros
                            .Query.AddWhereParemeter(.Where.Insumo_ItensMnt)
                        End If

                        ' The same RepPedidos Where fields are overwritten and added again on each
                        ' pass, once per item group.
                        RepPedidos.Where.Empresa_ped.Value = Item.Empresa_ItensMnt
                        RepPedidos.Where.Empresa_ped.UseParameter = usarPamametros
                        .Query.AddWhereParemeter(RepPedidos.Where.Empresa_ped)

                        RepPedidos.Where.Obra_ped.Value = Item.Obra_ItensMnt
                        RepPedidos.Where.Obra_ped.UseParameter = usarPamametros
                        .Query.AddWhereParemeter(RepPedidos.Where.Obra_ped)

                        RepPedidos.Where.Cod_ped.Value = Item.NumPedido_ItensMnt
                        RepPedidos.Where.Cod_ped.UseParameter = usarPamametros
                        .Query.AddWhereParemeter(RepPedidos.Where.Cod_ped)

                        .Query.CloseParenthesis()

                        Contador += 1
                    Next

                    ' Closes the outer parenthesis opened before the loop so the OR chain stays
                    ' inside the AND.
                    .Query.CloseParenthesis()

                End If

            End With

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns one row per maintenance that is linked to the given order items. It calls the linked
    ''' query with item 0 (no item filter) and DefinirColunasExternamente True, so the joins and
    ''' WHERE are already in place but nothing has loaded yet. This method then adds eight columns
    ''' and groups by the same eight, which collapses several items of one maintenance into a single
    ''' row.
    ''' </summary>
    Public Function ConsultarManutencoesApartirItensPedido(ByVal CodigoEmpresa As String, ByVal CodigoObra As String,
                                                                ByVal NumeroPedido As String, ByVal CodigoInsumo As String,
                                                                Optional ByVal usarPamametros As Boolean = True) As ItensManut

        Dim Manutencao As New Repositorio.Manutencao
        Dim Patrimonio As New Repositorio.Patrimonio
        Dim Pedido As New Repositorio.Pedidos
        Dim IManutencao As ItensManut

        Dim ListaItens As New List(Of ItensManutInfo)

        Try

            IManutencao = Me.ConsultarItensManutencaoVincPedidoCotacao(CodigoEmpresa, CodigoObra, NumeroPedido, CodigoInsumo, 0, True, usarPamametros)
            With IManutencao
                .Query.AddResultColumn("Empresa_Mnt")
                .Query.AddResultColumn("Obra_Mnt")
                .Query.AddResultColumn(ItensManut.ColumnNames.NumMnt_ItensMnt)
                .Query.AddResultColumn("Tipo_mnt")
                .Query.AddResultColumn("Status_Mnt")
                .Query.AddResultColumn("NumPat_Mnt")
                .Query.AddResultColumn("CodPat_Pat")
                .Query.AddResultColumn("Complemento_Pat")

                ' The GROUP BY list repeats every result column, since SQL rejects non-aggregated
                ' selected columns missing from it.
                .Query.AddGroupBy("Empresa_Mnt")
                .Query.AddGroupBy("Obra_Mnt")
                .Query.AddGroupBy(ItensManut.ColumnNames.NumMnt_ItensMnt)
                .Query.AddGroupBy("Tipo_mnt")
                .Query.AddGroupBy("Status_Mnt")
                .Query.AddGroupBy("NumPat_Mnt")
                .Query.AddGroupBy("CodPat_Pat")
                .Query.AddGroupBy("Complemento_Pat")

                .Query.AddOrderBy(ItensManut.ColumnNames.NumMnt_ItensMnt, WhereParameter.Dir.ASC)

                .Query.Load("AND")

            End With

            Return IManutencao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' True only when the query for confirmed simulated items returns an object with at least one
    ''' row. CodigoFornecedor is passed through unchanged, including its default of -1.
    ''' </summary>
    Public Function ExisteVinculoEntreSimulacaoConfirmadaEManutencao(ByVal CodigoEmpresa As Int32, ByVal NumeroCotacao As Int32,
                                                                     ByVal NumeroSimulacao As Int32, Optional ByVal CodigoFornecedor As Int32 = -1) As Boolean
        Dim ItensManutencao As ItensManut

        Try
            ItensManutencao = Me.ConsultarSubTotalItensSimuladosConfirmados(CodigoEmpresa, NumeroCotacao, NumeroSimulacao, CodigoFornecedor)
            Return (Not (ItensManutencao Is Nothing)) AndAlso (ItensManutencao.DefaultView.RecordCount > 0)
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Gravação"

    Public Function AnalisarDadosItensManutencao(ByVal NumeroManutencao As Int32, ByVal NumeroPatrimonio As Int32, ByVal TipoAnalise As GerManutencaoPat.TipoAnalise) As Boolean
        Dim ItensManutencao As ItensManut
        Dim ItensManutencaoInfo As List(Of ItensManutInfo)

        Try
            ItensManutencao = Me.ConsultarItensManutencao(NumeroManutencao, NumeroPatrimonio, False)

            ItensManutencaoInfo = Me.ConverterRepItensManutEmListaInfo(ItensManutencao)
            If Not ItensManutencaoInfo Is Nothing Then
                Select Case TipoAnalise
                    Case GerManutencaoPat.TipoAnalise.ExistemItensComNumeroProcesso
                        Return (From c In ItensManutencaoInfo
                                Where Not c.IsColumnNull(ItensManut.ColumnNames.NumProcPag_ItensMnt)).Count > 0
                    Case GerManutencaoPat.TipoAnalise.TodosItensPossuemNumeroProcesso
                        Return (From c In ItensManutencaoInfo
                                Where Not c.IsColumnNull(ItensManut.ColumnNames.NumProcPag_ItensMnt)).Count = ItensManutencaoInfo.Count
                End Select
            End If

            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each insert uses its own repository instance, and the Using block disposes it after the
    ''' single row.
    ''' </summary>
    Private Sub InserirItemManutencao(ByVal DadosManutencao As ItensManutInfo)
        Try
            Using Manutencao As New ItensManut
                Manutencao.Insert(DadosManutencao)

            End Using
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Nulls are handled per item before insert. An empty list does nothing. No transaction is
    ''' begun here.
    ''' </summary>
    Private Sub InserirItensManutencao(ByVal ItensManutencao As List(Of ItensManutInfo))

        Try
            If ItensManutencao.Count > 0 Then
                For Each ItemManutencao In ItensManutencao
                    Me.TratarValoresNulos(ItemManutencao)
                    Me.InserirItemManutencao(ItemManutencao)
                Next
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the stored items of one maintenance/asset pair with the incoming list. The
    ''' transaction manager is fetched before Try so the Catch can reach it. A transaction is begun
    ''' only when stored rows exist. When there are none, every incoming item is simply inserted.
    ''' </summary>
    Public Sub GravarItensManutencao(ByVal ItensManutencao As List(Of ItensManutInfo), ByVal NumeroManutencao As Int32, ByVal NumeroPatrimonio As Int32)
        Dim IManut As ItensManutInfo
        Dim Manutencao As ItensManut
        Dim ListaAlterados As New List(Of ItensManutInfo)
        Dim NumeroItem As Int32
        Dim Transacao As DAL.TransactionMgr

        Transacao = DAL.TransactionMgr.ThreadTransactionMgr()

        Try
            Manutencao = Me.ConsultarItensManut(NumeroManutencao, NumeroPatrimonio)
            If Manutencao.RowCount > 0 Then
                Transacao.BeginTransaction()
                ' Each existing row is matched to the incoming list by its item number, the key
                ' the update and the delete use. A match is updated and a row with no match is
                ' deleted. Incoming items never matched are inserted afterwards.
                For Each DataRow As DataRow In Manutencao.GetDataSet().Tables(0).Rows
                    ' Manutencao.MoveNext at the end of each pass keeps the repository's current
                    ' row in step with DataRow. That is why GetInfoData returns the row being
                    ' examined when it is deleted.
                    NumeroItem = DataRow.Item(ItensManut.ColumnNames.Num_ItensMnt)
                    If (From c In ItensManutencao
                        Where c.Num_ItensMnt = NumeroItem).Count > 0 Then

                        ' If two incoming items share an item number, FirstOrDefault picks the
                        ' first to update. The second is not in ListaAlterados, so it is inserted
                        ' in the second pass.
                        IManut = (From c In ItensManutencao
                                  Where c.Num_ItensMnt = NumeroItem).FirstOrDefault()
                        Me.TratarValoresNulos(IManut)
                        Me.AlterarItemManutencao(IManut)

                        ' ListaAlterados holds the very objects taken from ItensManutencao, so the
                        ' Contains check below finds them and they are not inserted again.
                        ListaAlterados.Add(IManut)
                    Else
                        Me.ExcluirItemManutencao(Manutencao.GetInfoData())
                    End If

                    Manutencao.MoveNext()
                Next

                ' Incoming items whose number matched no stored row, such as newly added items,
                ' are inserted inside the same transaction.
                For Each ItemManutencao In ItensManutencao
                    If Not ListaAlterados.Contains(ItemManutencao) Then
                        Me.TratarValoresNulos(ItemManutencao)
                        InserirItemManutencao(ItemManutencao)
                    End If

                Next
                ' Updates, deletes and inserts become visible together only at this commit.
                Transacao.CommitTransaction()
            Else
                Me.InserirItensManutencao(ItensManutencao)
            End If

        Catch ex As Exception
            ' Any failure in the reconcile rolls back, so a partial mix of updates and deletes is
            ' not kept. The exception is then rethrown to the caller.
            Transacao.RollbackTransaction()
            Throw
        End Try

    End Sub

#End Region

End Class
