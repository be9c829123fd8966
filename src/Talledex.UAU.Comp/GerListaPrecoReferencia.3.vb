' Builds and runs read queries for reference price lists, their suppliers, their items, their
' supplier items and their approval records, using the repository objects of
' Talledex.UAU.Repositorio. Each method creates its own repository object and adds computed
' columns, joins and filters through its Query, Joins and Where members. It then calls Query.Load
' and returns the filled object, except the two scalar lookups, which read one column and return
' an Integer. Optional filters are skipped when their argument holds a sentinel (0, -1, an empty
' string or DateTime.MinValue). When retornaSqlParaFiltro is True, the load is skipped and the
' caller gets the configured query unrun.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerListaPrecoReferencia

#Region "Metodos Get"

    ''' <summary>
    ''' Returns one row per price list, with readable status, type and freight-service text,
    ''' narrowed by whichever filters are set. Pass 0 for the list or supplier code,
    ''' DateTime.MinValue for the date, -1 for the status or an empty CNPJ to skip that filter.
    ''' </summary>
    Public Function ConsultarListaPrecoReferenciaComFiltros(codigoLista As Integer, validade As DateTime, status As Integer, fornecedorCNPJ As String, fornecedorCodigo As Integer) As Repositorio.ListaPrecoReferencia
        Try
            Dim objListaPreco As New Repositorio.ListaPrecoReferencia()
            With objListaPreco
                ' Maps the stored status to a label: 2 becomes '2 - Aprovada', and any value
                ' outside 0 to 3 becomes an empty string.
                .Query.AddResultExpression("CASE WHEN Status_lpr = 0 THEN '0 - Em aberto'" &
                                                  " WHEN Status_lpr = 1 THEN '1 - Em análise'" &
                                                  " WHEN Status_lpr = 2 THEN '2 - Aprovada'" &
                                                  " WHEN Status_lpr = 3 THEN '3 - Migrada'" &
                                             " ELSE '' END", "Desc_Status")
                ' When the left join finds no composition, Descr_comp is NULL and is taken as an
                ' empty string, so the code alone is kept.
                .Query.AddResultExpression("CASE WHEN CodServFrete_lpr IS NOT NULL THEN CodServFrete_lpr + ' ' + COALESCE(Descr_comp, '') ELSE ''  END", "ServicoFrete")
                ' Only types 0 and 1 get a label; any other value yields an empty string.
                .Query.AddResultExpression("CASE WHEN Tipo_lpr = 0 THEN '0 - Básica'" &
                                                  " WHEN Tipo_lpr = 1 THEN '1 - Acordo corp.'" &
                                             " ELSE '' END", "Desc_Tipo")

                ' This left join keeps lists with no freight service or an unknown service code;
                ' those rows get NULL for Descr_comp.
                .Joins.Add(.Composicoes, JoinParameter.enumJoinType.Left)
                .Joins(.Composicoes).CodServFrete_lpr.JoinColumn = _Composicoes.ColumnNames.Cod_comp

                ' A list with several suppliers joins once per supplier, so three suppliers give
                ' three rows for the same list before the GROUP BY below.
                .Joins.Add(.ListaPrecoReferForn, JoinParameter.enumJoinType.Left)
                .Joins(.ListaPrecoReferForn).NumLista_lpr.JoinColumn = _ListaPrecoReferForn.ColumnNames.NumLista_lprf

                .Joins.Add(.Pessoas, JoinParameter.enumJoinType.Left)
                ' Pessoas is reached through the supplier link's CodForn_lprf rather than through
                ' the list itself, so the CNPJ filter below tests each of the list's suppliers.
                .Joins(.Pessoas).AddJoinCondition(.Joins(.ListaPrecoReferForn), _ListaPrecoReferForn.Parameters.CodForn_lprf, WhereParameter.Operand.Equal).JoinColumn = _Pessoas.ColumnNames.Cod_pes ' Fornecedor

                ' Num. lista.
                If codigoLista <> 0 Then
                    objListaPreco.Where.NumLista_lpr.Value = codigoLista
                End If

                ' Validade de lista.
                If Not DateTime.MinValue.Equals(validade) Then
                    objListaPreco.Where.DataVal_lpr.Value = validade
                End If

                ' Status lista.
                If status <> -1 Then
                    objListaPreco.Where.Status_lpr.Value = status
                End If

                ' Fornecedor.
                If Not String.IsNullOrEmpty(fornecedorCNPJ) Then
                    ' This filter and the supplier-code filter below test columns from left-joined
                    ' tables. When either is set, a list matches if any of its suppliers matches,
                    ' and lists with no supplier row drop out because those columns are NULL.
                    objListaPreco.Query.AddWhereParemeter(WhereParameter.Conj.AND_, Repositorio._Pessoas.ColumnNames.Cpf_pes, Data.SqlDbType.VarChar, WhereParameter.Operand.Equal, fornecedorCNPJ)
                End If

                ' Fornecedor.
                If fornecedorCodigo <> 0 Then
                    objListaPreco.Query.AddWhereParemeter(WhereParameter.Conj.AND_, Repositorio._ListaPrecoReferForn.ColumnNames.CodForn_lprf, Data.SqlDbType.Int, WhereParameter.Operand.Equal, fornecedorCodigo)
                End If

                ' Grouping on every list column collapses the per-supplier duplicates back to one
                ' row per list. Any column added to the result must also be added here.
                .Query.AddGroupBy(Repositorio._ListaPrecoReferencia.ColumnNames.NumLista_lpr)
                .Query.AddGroupBy(Repositorio._ListaPrecoReferencia.ColumnNames.Descricao_lpr)
                .Query.AddGroupBy(Repositorio._ListaPrecoReferencia.ColumnNames.CondPgto_lpr)
                .Query.AddGroupBy(Repositorio._ListaPrecoReferencia.ColumnNames.Status_lpr)
                .Query.AddGroupBy(Repositorio._ListaPrecoReferencia.ColumnNames.DataVal_lpr)
                .Query.AddGroupBy(Repositorio._ListaPrecoReferencia.ColumnNames.DataAlt_lpr)
                .Query.AddGroupBy(Repositorio._ListaPrecoReferencia.ColumnNames.UrsAlt_lpr)
                .Query.AddGroupBy(Repositorio._ListaPrecoReferencia.ColumnNames.Anexos_lpr)
                .Query.AddGroupBy(Repositorio._ListaPrecoReferencia.ColumnNames.Objeto_lpr)
                .Query.AddGroupBy(Repositorio._ListaPrecoReferencia.ColumnNames.Tipo_lpr)
                .Query.AddGroupBy(Repositorio._ListaPrecoReferencia.ColumnNames.UFEntrega_lpr)
                .Query.AddGroupBy(Repositorio._ListaPrecoReferencia.ColumnNames.CodServFrete_lpr)
                .Query.AddGroupBy(Repositorio._ListaPrecoReferencia.ColumnNames.ControlaEst_lpr)
                .Query.AddGroupBy(Repositorio._ListaPrecoReferencia.ColumnNames.AcompEntrega_lpr)
                .Query.AddGroupBy(Repositorio._ListaPrecoReferencia.ColumnNames.RegraDiasPgto_lpr)
                .Query.AddGroupBy(Repositorio._ListaPrecoReferencia.ColumnNames.DiasPagamento_lpr)
                ' Descr_comp must be grouped because the ServicoFrete expression reads it;
                ' Status_lpr, Tipo_lpr and CodServFrete_lpr above are needed for the same reason.
                .Query.AddGroupBy(Repositorio._Composicoes.ColumnNames.Descr_comp)

                .Query.Load("AND")
            End With
            Return objListaPreco
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Selects the supplier rows of one list; numeroLista is a Short here, unlike the Integer list
    ''' numbers taken by the other methods.
    ''' </summary>
    Public Function ConsultarListaPrecoReferenciaFornecedor(numeroLista As Short, Optional retornaSqlParaFiltro As Boolean = False) As Repositorio.ListaPrecoReferForn
        Try
            Dim objListaPreco As New Repositorio.ListaPrecoReferForn()
            With objListaPreco

                .Where.NumLista_lprf.Value = numeroLista


                'retorna consulta
                If retornaSqlParaFiltro = False Then
                    ' When the caller asks for the query, the object comes back with its filter
                    ' set but not loaded, so more conditions can still be added before it runs.
                    .Query.Load("AND")
                End If

            End With
            Return objListaPreco
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the items of one list with supplier name, input description and category, and the
    ''' target price for the list's delivery state. Optional filters narrow the result by category,
    ''' input code, origin supplier or items still without a price.
    ''' </summary>
    Public Function ConsultarItensListaPrecoReferencia(numeroLista As Integer, Optional retornaSqlParaFiltro As Boolean = False, Optional categoria As String = "", Optional codInsumo As String = "", Optional codFornecedor As Integer = -1, Optional retornarItensSemPrecoOrig As Boolean = False) As Repositorio.ItensListaPrecoReferencia
        Try
            Dim objItemLista As New Repositorio.ItensListaPrecoReferencia()
            With objItemLista

                .Query.AddResultExpression("ItensListaPrecoReferencia.*")
                ' COALESCE turns a missing list price or manual price into 0, so Preco_Lista and
                ' Preco_Manual are never NULL.
                .Query.AddResultColumn("COALESCE(ItensListaPrecoReferencia.Preco_ilpr, 0)", "Preco_Lista")
                .Query.AddResultColumn("COALESCE(ItensListaPrecoReferencia.PrecoManual_ilpr, 0)", "Preco_Manual")
                .Query.AddResultColumn(Repositorio._Pessoas.ColumnNames.Nome_pes)
                .Query.AddResultColumn(Repositorio._CategoriasDeInsumo.ColumnNames.Codigo_cger)
                .Query.AddResultColumn(Repositorio._CategoriasDeInsumo.ColumnNames.Desc_cger)
                .Query.AddResultColumn(Repositorio._InsumosGeral.ColumnNames.Descr_ins)
                .Query.AddResultColumn(Repositorio._InsumosGeral.ColumnNames.Especi_ins, Repositorio._InsumosGeral.ColumnNames.Especi_ins, .InsumosGeral)
                .Query.AddResultColumn(Repositorio._PrecoMeta.ColumnNames.PrecoMeta_PrecoMeta)
                .Query.AddResultColumn(Repositorio._PrecoMeta.ColumnNames.DescUf_PrecoMeta)

                .Joins.Add(.Pessoas, JoinParameter.enumJoinType.Left)
                .Joins(.Pessoas).FornecOrigem_ilpr.JoinColumn = _Pessoas.ColumnNames.Cod_pes

                ' This is an inner join, so an item whose input code is absent from InsumosGeral
                ' is left out of the result.
                .Joins.Add(.InsumosGeral, JoinParameter.enumJoinType.Inner)
                .Joins(.InsumosGeral).CodIns_ilpr.JoinColumn = _InsumosGeral.ColumnNames.Cod_ins

                .Joins.Add(.UnidInsumoGeral, JoinParameter.enumJoinType.Left)
                .Joins(.UnidInsumoGeral).CodIns_ilpr.JoinColumn = _UnidInsumoGeral.ColumnNames.CodIns_UnIns
                ' The Padrao_UnIns = 1 test sits in the join condition, not in WHERE, so only the
                ' default unit is joined and an item with no default unit still appears, with NULL
                ' unit columns.
                Dim condicaoPadrao As WhereParameter = CType(.Joins(.UnidInsumoGeral).AddJoinCondition(.Joins(.UnidInsumoGeral), _UnidInsumoGeral.Parameters.Padrao_UnIns, WhereParameter.Operand.Equal), WhereParameter)
                condicaoPadrao.UseParameter = True
                condicaoPadrao.Value = 1


                .Joins.Add(.insumossgq, JoinParameter.enumJoinType.Left)
                .Joins(.insumossgq).CodIns_ilpr.JoinColumn = _InsumosSgq.ColumnNames.CodInsumo_ins

                .Joins.Add(.CategoriasDeInsumo, JoinParameter.enumJoinType.Left)
                .Joins(.CategoriasDeInsumo).AddJoinCondition(.Joins(.InsumosGeral), _InsumosGeral.Parameters.Categ_ins, WhereParameter.Operand.Equal).JoinColumn = _CategoriasDeInsumo.ColumnNames.Codigo_cger

                ' calculo os precos

                .Joins.Add(.ListaPrecoReferencia, JoinParameter.enumJoinType.Left)
                .Joins(.ListaPrecoReferencia).NumLista_ilpr.JoinColumn = _ListaPrecoReferencia.ColumnNames.NumLista_lpr

                ' A target price matches only when the input, the list's UFEntrega and the default
                ' unit all agree. The ListaPrecoReferencia and UnidInsumoGeral joins must
                ' therefore be added before these conditions refer to them.
                .Joins.Add(.PrecoMeta, JoinParameter.enumJoinType.Left)
                .Joins(.PrecoMeta).CodIns_ilpr.JoinColumn = _PrecoMeta.ColumnNames.Insumo_PrecoMeta

                .Joins(.PrecoMeta).AddJoinCondition(.Joins(.ListaPrecoReferencia), _ListaPrecoReferencia.Parameters.UFEntrega_lpr, WhereParameter.Operand.Equal).JoinColumn = _PrecoMeta.ColumnNames.DescUf_PrecoMeta

                .Joins(.PrecoMeta).AddJoinCondition(.Joins(.UnidInsumoGeral), _UnidInsumoGeral.Parameters.CodUn_UnIns, WhereParameter.Operand.Equal).JoinColumn = _PrecoMeta.ColumnNames.Unid_PrecoMeta

                'fim calculo de precos

                .Where.NumLista_ilpr.Operator = WhereParameter.Operand.Like
                .Where.NumLista_ilpr.Value = numeroLista

                ' A value of only spaces counts as no filter, but the untrimmed value is what gets
                ' compared. With Like, the caller may pass a pattern such as 'A%'.
                If Trim(categoria) <> "" Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, _InsumosGeral.ColumnNames.Categ_ins, Data.SqlDbType.VarChar, WhereParameter.Operand.Like, categoria)
                End If

                If Trim(codInsumo) <> "" Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, _ItensListaPrecoReferencia.ColumnNames.CodIns_ilpr, Data.SqlDbType.VarChar, WhereParameter.Operand.Like, codInsumo)
                End If

                ' Any code from 0 upward filters; only the default of -1 skips this filter.
                If codFornecedor > -1 Then
                    .Where.FornecOrigem_ilpr.Value = codFornecedor
                    .Where.FornecOrigem_ilpr.UseParameter = False
                End If

                ' Obterá apenas os itens cujo preço ainda não foi definido
                If retornarItensSemPrecoOrig Then
                    ' Only items stored with 0 match; a NULL Preco_ilpr does not equal 0 in SQL,
                    ' so such rows are not returned.
                    .Where.Preco_ilpr.Value = 0
                End If

                'retorna consulta
                If retornaSqlParaFiltro = False Then
                    .Query.Load("AND")
                End If
            End With
            Return objItemLista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Quantidade de itens de num lista que tem OrigemPreco_ilpr.
    ''' </summary>
    Public Function ConsultarQtdeItensListaPrecoRefComOrigem(numeroLista As Integer) As Integer
        Try
            Dim itensLista As New Repositorio.ItensListaPrecoReferencia()
            With itensLista

                ' COUNT returns exactly one row even when nothing matches. For a list of 5 items
                ' where 2 have an origin, Qtde is 2; with no match, it is 0.
                .Query.AddResultColumn("COUNT(1)", "Qtde")
                .Where.NumLista_ilpr.Value = numeroLista
                .Where.OrigemPreco_ilpr.Operator = WhereParameter.Operand.NotNull

                .Query.Load("AND")
                Return CInt(.GetColumn("Qtde"))
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' DISTINCT reduces the items to their categories, so a list of 10 items spread over 3
    ''' categories returns 3 rows.
    ''' </summary>
    Public Function ConsultarCategoriaDeInsumosListaPrecoReferencia(numeroLista As Integer) As Repositorio.ItensListaPrecoReferencia
        Try
            Dim objItemLista As New Repositorio.ItensListaPrecoReferencia()
            With objItemLista

                .Query.Distinct = True

                .Query.AddResultColumn(Repositorio._CategoriasDeInsumo.ColumnNames.Codigo_cger)
                .Query.AddResultColumn(Repositorio._CategoriasDeInsumo.ColumnNames.Desc_cger)

                .Joins.Add(.InsumosGeral, JoinParameter.enumJoinType.Inner)
                .Joins(.InsumosGeral).CodIns_ilpr.JoinColumn = _InsumosGeral.ColumnNames.Cod_ins

                ' Both joins are inner, so items whose input is missing or has no matching
                ' category contribute nothing.
                .Joins.Add(.CategoriasDeInsumo, JoinParameter.enumJoinType.Inner)
                .Joins(.CategoriasDeInsumo).AddJoinCondition(.Joins(.InsumosGeral), _InsumosGeral.Parameters.Categ_ins, WhereParameter.Operand.Equal).JoinColumn = _CategoriasDeInsumo.ColumnNames.Codigo_cger

                .Where.NumLista_ilpr.UseParameter = False
                .Where.NumLista_ilpr.Value = numeroLista

                .Query.Load("AND")
            End With

            Return objItemLista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Obtem os dados de aprovação da lista caso existam
    ''' </summary>
    Public Function ConsultarAprovacaoListaPrecoReferencia(numeroLista As Integer) As Repositorio.AprovacaoListaPrecoReferencia
        Dim objAproLista As New Repositorio.AprovacaoListaPrecoReferencia()
        Try
            With objAproLista
                .Query.AddResultColumn(Repositorio._AprovacaoListaPrecoReferencia.ColumnNames.NumLista_alpr)
                .Query.AddResultColumn(Repositorio._AprovacaoListaPrecoReferencia.ColumnNames.Usr_alpr)
                .Query.AddResultColumn(Repositorio._AprovacaoListaPrecoReferencia.ColumnNames.Data_alpr)
                .Where.NumLista_alpr.Value = numeroLista
                ' A list with no approval returns an empty object rather than Nothing.
                .Query.Load("AND")
            End With
            Return objAproLista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna os itens da lista de fornecedores indentificando os itens de origem (usado para sugerir um item de referencia)
    ''' </summary>
    Public Function ConsultarItensFornecedorListaPrecoReferencia(numeroLista As Integer,
                                                                 Optional codigoFornecedor As Integer = -1,
                                                                 Optional retornaSqlParaFiltro As Boolean = False,
                                                                 Optional codInsumo As String = "",
                                                                 Optional statusLista As Integer = -1) As Repositorio.ItensListaPrecoReferForn

        ' objListaF is never loaded; it only supplies a where parameter bound to
        ' ListaPrecoReferForn.Status_lprf for the status filter below.
        Dim objItemLista As New Repositorio.ItensListaPrecoReferForn()
        Dim objListaF As New Repositorio.ListaPrecoReferForn()
        Try
            With objItemLista
                .Query.AddResultExpression("ItensListaPrecoReferForn.*")
                ' Identificador numbers the rows 1, 2, 3, and so on within each list. Every row in
                ' a partition shares the ordering key, so the order of the numbers follows
                ' whatever row order the database produces.
                .Query.AddResultExpression("ROW_NUMBER() over(partition by ItensListaPrecoReferForn.NumLista_ilprf " &
                                           "order by ItensListaPrecoReferForn.NumLista_ilprf)", "Identificador")
                .Query.AddResultColumn(Repositorio._Pessoas.ColumnNames.Nome_pes)
                .Query.AddResultColumn(Repositorio._CategoriasDeInsumo.ColumnNames.Codigo_cger)
                .Query.AddResultColumn(Repositorio._CategoriasDeInsumo.ColumnNames.Desc_cger)
                .Query.AddResultColumn(Repositorio._InsumosGeral.ColumnNames.Descr_ins)
                .Query.AddResultColumn(Repositorio._ItensListaPrecoReferencia.ColumnNames.Unidade_ilpr)
                .Query.AddResultColumn(Repositorio._InsumosGeral.ColumnNames.Especi_ins, Repositorio._InsumosGeral.ColumnNames.Especi_ins, .InsumosGeral)
                .Query.AddResultColumn(Repositorio._ItensListaPrecoReferencia.ColumnNames.Qtde_ilpr)
                .Query.AddResultColumn(Repositorio._ItensListaPrecoReferFornFinal.ColumnNames.PrecoFinal_ilprff)

                ' The inner joins keep only supplier items that also exist in the reference list,
                ' for the same input and list, and whose supplier link, person and input rows all
                ' exist.
                .Joins.Add(.ItensListaPrecoReferencia, JoinParameter.enumJoinType.Inner)
                .Joins(.ItensListaPrecoReferencia).CodIns_ilprf.JoinColumn = _ItensListaPrecoReferencia.ColumnNames.CodIns_ilpr
                .Joins(.ItensListaPrecoReferencia).NumLista_ilprf.JoinColumn = _ItensListaPrecoReferencia.ColumnNames.NumLista_ilpr

                .Joins.Add(.ListaPrecoReferForn, JoinParameter.enumJoinType.Inner)
                .Joins(.ListaPrecoReferForn).CodForn_ilprf.JoinColumn = _ListaPrecoReferForn.ColumnNames.CodForn_lprf
                .Joins(.ListaPrecoReferForn).NumLista_ilprf.JoinColumn = _ListaPrecoReferForn.ColumnNames.NumLista_lprf

                .Joins.Add(.Pessoas, JoinParameter.enumJoinType.Inner)
                .Joins(.Pessoas).CodForn_ilprf.JoinColumn = _Pessoas.ColumnNames.Cod_pes

                .Joins.Add(.InsumosGeral, JoinParameter.enumJoinType.Inner)
                .Joins(.InsumosGeral).CodIns_ilprf.JoinColumn = _InsumosGeral.ColumnNames.Cod_ins

                .Joins.Add(.insumossgq, JoinParameter.enumJoinType.Left)
                .Joins(.insumossgq).CodIns_ilprf.JoinColumn = _InsumosSgq.ColumnNames.CodInsumo_ins

                .Joins.Add(.CategoriasDeInsumo, JoinParameter.enumJoinType.Left)
                .Joins(.CategoriasDeInsumo).AddJoinCondition(.Joins(.InsumosGeral), _InsumosGeral.Parameters.Categ_ins, WhereParameter.Operand.Equal).JoinColumn = _CategoriasDeInsumo.ColumnNames.Codigo_cger

                ' Left join on Num_ilprf: PrecoFinal_ilprff is NULL for supplier items with no
                ' final-price row.
                .Joins.Add(.ItensListaPrecoReferFornFinal, JoinParameter.enumJoinType.Left)
                .Joins(.ItensListaPrecoReferFornFinal).AddJoinCondition(.Joins(.ItensListaPrecoReferForn), _ItensListaPrecoReferForn.Parameters.Num_ilprf, WhereParameter.Operand.Equal).JoinColumn = _ItensListaPrecoReferFornFinal.ColumnNames.NumIlprf_ilprff

                .Where.NumLista_ilprf.Value = numeroLista
                .Where.NumLista_ilprf.UseParameter = False

                ' As with the other optional filters, -1 skips this one, and 0 or any higher code
                ' filters on it.
                If codigoFornecedor > -1 Then
                    .Where.CodForn_ilprf.Value = codigoFornecedor
                    .Where.CodForn_ilprf.UseParameter = False
                End If

                If Trim(codInsumo) <> "" Then
                    .Where.CodIns_ilprf.Value = codInsumo
                    .Where.CodIns_ilprf.UseParameter = False
                End If

                If statusLista > -1 Then
                    ' The parameter belongs to the joined ListaPrecoReferForn table, so
                    ' AddWhereParemeter applies the supplier-list status to the item query. For
                    ' example, statusLista 2 keeps only items whose supplier list has status 2.
                    Dim param As WhereParameter = objListaF.Where.TearOff.Status_lprf
                    param.UseParameter = False
                    param.Operator = WhereParameter.Operand.Equal
                    param.Value = statusLista
                    .Query.AddWhereParemeter(param)
                End If

                'retorna consulta
                If retornaSqlParaFiltro = False Then
                    .Query.Load("AND")
                End If

            End With

            Return objItemLista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Busca o ultimo codigo de lista de preco,
    ''' usado no processo de atualizar a origem de precos, caso não exista lista de precos o codigo deve ser iniciado
    ''' em 1 para criar-se a primeira lista
    ''' </summary>
    Public Function ConsultarUltimoCodListaPrecoReferencia() As Integer
        Try
            Dim objAproLista As New Repositorio.ListaPrecoReferencia()
            With objAproLista
                ' MAX over NumLista_lpr under the alias NumLista. With lists 3, 5 and 9, the
                ' result is 9, and with no lists it is NULL.
                .Aggregate.NumLista_lpr.Function = AggregateParameter.Func.Max
                .Aggregate.NumLista_lpr.Alias = "NumLista"
                .Query.Load("AND")
            End With

            ' 0 is returned when the load brings back no row or no maximum.
            If objAproLista.RowCount > 0 AndAlso Not IsDBNull(objAproLista.GetColumn("NumLista")) Then
                Return CInt(objAproLista.GetColumn("NumLista"))
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
