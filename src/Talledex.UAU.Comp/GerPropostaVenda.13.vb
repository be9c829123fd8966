' Reads and maintains the records of a sales proposal: sales that clash with a product,
' customization and client, totals of item prices and commissions, and the proposal's clients,
' index plans and installment models. Each method creates its own repository object, sets joins,
' result columns and Where filters on it, and then runs Query.Load, DeleteFromQuery, Insert, Alter
' or ExecuteSql, so no state carries from one call to the next. The price and commission totals
' get their rows from ConsultarPropostaItens and walk its DefaultView cursor to EOF. Every Catch
' uses a bare Throw, so the caller receives the original exception with its stack trace.
Partial Public Class GerPropostaVenda

#Region "VENDA"

    ''' <summary>
    ''' Builds one SQL text and runs it through Repositorio.Vendas.ExecuteSql. An inner UNION merges
    ''' rows from VENDAS/ItensVenda with rows from VendasRecebidas/ItensRecebidas. An outer query on
    ''' the derived table "venda" then keeps only the given product, customization and dates from
    ''' the proposal date on. The result is ordered so that the highest status comes first.
    ''' </summary>
    Public Function ConsultarVenda(ByVal produto As Integer, ByVal personalizacao As Integer,
                                   ByVal cliente As Integer, ByVal dataProposta As DateTime) As UAUADODB.Recordset

        Dim sql As New Text.StringBuilder
        Dim rsRetorno As New UAUADODB.Recordset
        Try
            Dim ObjRepBase As New Repositorio.Vendas
            sql.Append("Select * FROM( ")
            sql.Append(" Select Empresa_ven,Num_Ven, Obra_Ven, Status_Ven, Cliente_Ven, Produto_Itv, CodPerson_Itv,Data_Ven ")
            sql.Append("   From VENDAS ")
            sql.Append("          INNER Join ItensVenda ")
            sql.Append("               On  NumVend_Itv = VENDAS.Num_Ven ")
            sql.Append("              And ItensVenda.Obra_Itv = VENDAS.Obra_Ven ")
            sql.Append("               And ItensVenda.Empresa_itv = VENDAS.Empresa_ven ")
            ' The ordinary-sales half keeps only rows whose client differs from the given one,
            ' while the received-sales half below keeps only this client and status 1.
            sql.Append("    WHERE  Cliente_Ven <> " & cliente)
            sql.Append("    UNION ")
            ' The received-sales columns are aliased to the VENDAS names in the same order,
            ' because UNION matches columns by position and the outer WHERE refers to the aliased
            ' names. UNION also drops rows that are exact duplicates across both halves.
            sql.Append("     Select  Empresa_vrec As Empresa_ven, Num_VRec AS Num_Ven, Obra_VRec As Obra_Ven, ")
            sql.Append("          Status_VRec   AS Status_Ven, Cliente_VRec  As Cliente_Ven, ItensRecebidas.Produto_Itr AS Produto_Itv, ")
            sql.Append("          ItensRecebidas.CodPerson_Itr AS CodPerson_Itv, VendasRecebidas.Data_VRec AS Data_Ven ")
            sql.Append("  From VendasRecebidas ")
            sql.Append("        INNER Join ItensRecebidas ")
            sql.Append("              On  Empresa_itr = VendasRecebidas.Empresa_vrec ")
            sql.Append("              And NumVend_Itr = VendasRecebidas.Num_VRec ")
            sql.Append("             And Obra_Itr = VendasRecebidas.Obra_VRec ")
            sql.Append("  WHERE  Status_VRec = 1 ")
            sql.Append("        And Cliente_VRec = " & cliente)
            sql.Append("  ) AS venda ")
            sql.Append(" WHERE  venda.Produto_Itv = " & produto)
            sql.Append(" And venda.CodPerson_Itv = " & personalizacao)
            ' The proposal date goes in as a quoted month-first literal with no time part, so any
            ' sale dated on the proposal day or later passes the >= test.
            sql.Append(" And venda.Data_Ven >= '" & Format(dataProposta, "MM/dd/yyyy") & "'")
            sql.Append("ORDER BY venda.Status_Ven DESC")
            ' ExecuteSql replaces the empty Recordset created above. That initial object is only
            ' what would be returned if no exception reached the Catch, which cannot happen
            ' because the Catch rethrows.
            rsRetorno = ObjRepBase.ExecuteSql(sql.ToString)
        Catch ex As System.Exception
            Throw
        End Try
        Return rsRetorno

    End Function

    ''' <summary>
    ''' Retorna o Preço total da parte (terreno) de uma Instrução de Venda (Proposta Venda)
    ''' </summary>
    ''' <param name="NumProp_pit">Número da proposta</param>
    ''' <returns>Preço total da parte (terreno) de uma Instrução de Venda</returns>
    Public Function ConsultarPropostaItensTotalUnidade(ByVal NumProp_pit As Integer) As Double
        Try
            Dim ObjRepPropostaItens As New Repositorio.PropostaItens
            ' Starts at 0, so a proposal with no item rows returns 0.
            Dim TotalPropItens As Double = 0
            ObjRepPropostaItens = ConsultarPropostaItens(NumProp_pit)

            'Define a parte do terreno que faz parte da proposta.
            Do While Not ObjRepPropostaItens.DefaultView.EOF
                ' Each item's quantity times price is rounded to 2 decimals before it is added, so
                ' the total is a sum of rounded line values. For example, 2 x 10.333 = 20.666
                ' gives 20.67, and 1 x 5.004 gives 5.00, for a total of 25.67. Math.Round without
                ' a mode rounds exact midpoints to even.
                TotalPropItens += Math.Round(ObjRepPropostaItens.DefaultView.Fields("Qtde_pit").Value * ObjRepPropostaItens.DefaultView.Fields("PrecoProd_pit").Value, 2)
                ' MoveNext is needed on every pass, or the EOF test never turns true and the loop
                ' does not end.
                ObjRepPropostaItens.DefaultView.MoveNext()
            Loop
            Return TotalPropItens
        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Rounds twice per item: first the line value (quantity x price) to 2 decimals, then the
    ''' commission on that line value to 2 decimals. It then adds those rounded commissions.
    ''' </summary>
    Public Function ConsultarPropostaItensTotalComissao(ByVal NumProp_pit As Integer) As Double
        Try
            Dim ObjRepPropostaItens As New Repositorio.PropostaItens
            Dim PrecoProd_pit As Double = 0
            Dim TotalPropComissao As Double = 0
            ObjRepPropostaItens = ConsultarPropostaItens(NumProp_pit)

            'Define a parte do terreno que faz parte da proposta.
            Do While Not ObjRepPropostaItens.DefaultView.EOF
                PrecoProd_pit = Math.Round(ObjRepPropostaItens.DefaultView.Fields("Qtde_pit").Value * ObjRepPropostaItens.DefaultView.Fields("PrecoProd_pit").Value, 2)
                ' PorcentComissao_pit is a percentage, so it is divided by 100. For example, a
                ' line of 2 x 10.333 = 20.67 at 5 gives 1.0335, which rounds to 1.03.
                TotalPropComissao = TotalPropComissao + Math.Round(PrecoProd_pit * (ObjRepPropostaItens.DefaultView.Fields("PorcentComissao_pit").Value / 100), 2)
                ObjRepPropostaItens.DefaultView.MoveNext()
            Loop
            Return TotalPropComissao
        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Asks the database for SUM(ValComissaoDir_pit) over the proposal's items, so only one
    ''' aggregate row comes back. With no matching items, SQL SUM yields NULL, and that is the value
    ''' handed to MetodosGerais.Dbl for the Double result.
    ''' </summary>
    Public Function ConsultarPropostaItensTotalComissaoDireta(ByVal NumProp_pit As Integer) As Double
        Try
            Dim ObjRepPropostaItens As New Repositorio.PropostaItens
            ObjRepPropostaItens.Aggregate.ValComissaoDir_pit.Function = DAL.AggregateParameter.Func.Sum
            ObjRepPropostaItens.Where.NumProp_pit.Operator = DAL.WhereParameter.Operand.Equal
            ObjRepPropostaItens.Where.NumProp_pit.Value = NumProp_pit
            ' The "AND" argument joins the configured Where conditions with AND; here only the
            ' proposal number filter is set.
            ObjRepPropostaItens.Query.Load("AND")
            Return MetodosGerais.Dbl(ObjRepPropostaItens.DefaultView.Fields("ValComissaoDir_pit").Value)
        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes every item row of the proposal in a single statement built from the Where filter.
    ''' </summary>
    Public Sub ExcluirPropostaItensPorNumProposta(ByVal NumProp_pit As Integer)
        Try
            Dim objRepPropostaItens As New Repositorio.PropostaItens
            objRepPropostaItens.Where.NumProp_pit.Operator = DAL.WhereParameter.Operand.Equal
            objRepPropostaItens.Where.NumProp_pit.Value = NumProp_pit
            objRepPropostaItens.Query.DeleteFromQuery("AND")
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

#End Region '<---------- VENDA ---------->

#Region " PROPOSTA_CLIENTES "

    ''' <summary>
    ''' Passes the info object straight to the repository's Insert; no check is made here.
    ''' </summary>
    Public Sub InserirPropostaClientes(ByVal Info As Repositorio.PropostaClientesInfo)
        Try
            Dim ObjRepPropostaClientes As New Repositorio.PropostaClientes
            ObjRepPropostaClientes.Insert(Info)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Passes the info object straight to the repository's Alter.
    ''' </summary>
    Public Sub AlterarPropostaClientes(ByVal Info As Repositorio.PropostaClientesInfo)
        Try
            Dim ObjRepPropostaClientes As New Repositorio.PropostaClientes
            ObjRepPropostaClientes.Alter(Info)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the proposal's client rows enriched with prospect data and one address. The inner
    ''' join to Prospect drops client rows that have no matching prospect. The address comes from a
    ''' left join, so clients without a type-1 address still appear, with empty address columns.
    ''' Rows are ordered by prospect number.
    ''' </summary>
    Public Function ConsultarPropostaClientes(ByVal NumProp_pcli As Integer) As Repositorio.PropostaClientes
        Try
            Dim rsRetorno As New Repositorio.PropostaClientes
            With rsRetorno
                .Joins.Add("Prospect", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Prospect").NumPptCliente_pcli.JoinColumn = "Num_ppt"
                .Query.Joins("Prospect").AddResultColumnFromJoinedTable("Nome_ppt")
                .Query.Joins("Prospect").AddResultColumnFromJoinedTable("DataNasc_ppt")
                .Query.Joins("Prospect").AddResultColumnFromJoinedTable("CPF_ppt")
                .Query.Joins("Prospect").AddResultColumnFromJoinedTable("Email_ppt")

                .Query.Joins("Prospect").AddResultColumnFromJoinedTable("CodPes_ppt")

                Dim objRepProspectEndereco As New Repositorio.ProspectEndereco
                ' The type filter is fixed at 1 before GenerateSQL turns this ProspectEndereco
                ' query into the SQL text of the joined derived table.
                objRepProspectEndereco.Where.Tipo_pend.UseParameter = False
                objRepProspectEndereco.Where.Tipo_pend.Value = 1
                .Joins.Add(objRepProspectEndereco.Query.GenerateSQL("AND"), "ProspectEndereco", DAL.JoinParameter.enumJoinType.LeftJoin, True)
                ' Links the address subquery's NumPpt_pend to Prospect's Num_ppt, which chains the
                ' address to the client through the prospect join above.
                .Joins("ProspectEndereco").AddJoinCondition(.Joins("Prospect"), Repositorio.Prospect.Parameters.Num_ppt,
                                DAL.WhereParameter.Operand.Equal).JoinColumn = "NumPpt_pend"
                .Query.Joins("ProspectEndereco").AddResultColumnFromJoinedTable("Endereco_pend")
                .Query.Joins("ProspectEndereco").AddResultColumnFromJoinedTable("Bairro_pend")
                .Query.Joins("ProspectEndereco").AddResultColumnFromJoinedTable("Cidade_pend")
                .Query.Joins("ProspectEndereco").AddResultColumnFromJoinedTable("UF_pend")
                .Query.Joins("ProspectEndereco").AddResultColumnFromJoinedTable("CEP_pend")
                .Where.NumProp_pcli.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumProp_pcli.Value = NumProp_pcli
                .Query.AddOrderBy(Repositorio.PropostaClientes.ColumnNames.NumPptCliente_pcli, DAL.WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return rsRetorno
        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters by prospect number alone, so the result holds that prospect's client rows across all
    ''' proposals, each with the prospect name.
    ''' </summary>
    Public Function ConsultarPropostaClientesPorNumCliente(ByVal NumPptCliente_pcli As Integer) As Repositorio.PropostaClientes
        Try
            Dim rsRetorno As New Repositorio.PropostaClientes
            With rsRetorno
                .Joins.Add("Prospect", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Prospect").NumPptCliente_pcli.JoinColumn = "Num_ppt"
                .Query.Joins("Prospect").AddResultColumnFromJoinedTable("Nome_ppt")
                .Where.NumPptCliente_pcli.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumPptCliente_pcli.Value = NumPptCliente_pcli
                .Query.Load("AND")
            End With
            Return rsRetorno
        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the participants of one proposal. Only the listed client columns, the prospect's
    ''' CodPes_ppt and the proposal's NumPptCliente_pven are returned. The inner join to
    ''' PropostaVenda keeps only client rows whose proposal exists there. The left join to Pessoas
    ''' keeps prospects without a matching person.
    ''' </summary>
    Public Function ConsultarProspectVincProposta(ByVal numProposta As Integer,
                                                Optional ByVal desconsiderarNaoTitularesAvalista As Boolean = False) As Repositorio.PropostaClientes
        Dim propostaClientes As New Repositorio.PropostaClientes
        Try
            ' Adiciona o Join com a tabela PropostaVenda
            propostaClientes.Joins.Add("PropostaVenda", DAL.JoinParameter.enumJoinType.InnerJoin)
            propostaClientes.Joins("PropostaVenda").NumProp_pcli.JoinColumn = "NumProp_pven"
            ' Adiciona o Join com a tabela Prospect
            propostaClientes.Joins.Add("Prospect", DAL.JoinParameter.enumJoinType.InnerJoin)
            propostaClientes.Joins("Prospect").NumPptCliente_pcli.JoinColumn = "Num_ppt"
            propostaClientes.Query.Joins("Prospect").AddResultColumnFromJoinedTable("CodPes_ppt")

            ' Adiciona o Join com a tabela Pessoas (Conforme o relacionamento com a Prospect)
            propostaClientes.Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.LeftJoin)
            propostaClientes.Joins("Pessoas").AddJoinCondition(propostaClientes.Joins("Prospect"), Repositorio.Prospect.Parameters.CodPes_ppt, DAL.WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"

            ' Adiciona as colunas que serão retornadas pelo select da clase PropostaClientes
            propostaClientes.Query.AddResultColumn(Repositorio.PropostaClientes.ColumnNames.NumPptCliente_pcli)
            propostaClientes.Query.AddResultColumn(Repositorio.PropostaClientes.ColumnNames.Tipo_Pcli)
            propostaClientes.Query.AddResultColumn(Repositorio.PropostaClientes.ColumnNames.PorcTitular_Pcli)
            propostaClientes.Query.AddResultColumn(Repositorio.PropostaClientes.ColumnNames.EmiteBoleto_pcli)
            ' Places the proposal's own NumPptCliente_pven beside every participant row.
            propostaClientes.Query.AddResultColumn(Repositorio.PropostaVenda.ColumnNames.NumPptCliente_pven)

            ' Adiciona a Where para filtrar as propostas pelo numProposta
            propostaClientes.Where.NumProp_pcli.Operator = DAL.WhereParameter.Operand.Equal
            propostaClientes.Where.NumProp_pcli.Value = numProposta

            ' Condição para não trazer participantes não titulares
            If desconsiderarNaoTitularesAvalista Then
                propostaClientes.Where.Tipo_Pcli.Operator = DAL.WhereParameter.Operand.Equal
                propostaClientes.Where.Tipo_Pcli.Value = 0
            End If

            ' Executa o SQL
            propostaClientes.Query.Load("AND")
            Return propostaClientes
        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes every client row of the proposal in one statement.
    ''' </summary>
    Public Sub ExcluirPropostaClientesPorNumProposta(ByVal NumProp_pcli As Integer)
        Try
            Dim objRepPropostaClientes As New Repositorio.PropostaClientes
            objRepPropostaClientes.Where.NumProp_pcli.Operator = DAL.WhereParameter.Operand.Equal
            objRepPropostaClientes.Where.NumProp_pcli.Value = NumProp_pcli
            objRepPropostaClientes.Query.DeleteFromQuery("AND")
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

#End Region
#Region "PROPOSTA_PLANO_INDEXADOR"

    ''' <summary>
    ''' Passes the info object straight to the repository's Insert.
    ''' </summary>
    Public Sub InserirPropostaPlanoIndexador(ByVal Info As Repositorio.PropostaPlanoIndexadorInfo)
        Try
            Dim ObjRepPropostaPlanoIndexador As New Repositorio.PropostaPlanoIndexador
            ObjRepPropostaPlanoIndexador.Insert(Info)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Passes the info object straight to the repository's Alter.
    ''' </summary>
    Public Sub AlterarPropostaPlanoIndexador(ByVal Info As Repositorio.PropostaPlanoIndexadorInfo)
        Try
            Dim ObjRepPropostaPlanoIndexador As New Repositorio.PropostaPlanoIndexador
            ObjRepPropostaPlanoIndexador.Alter(Info)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads all index-plan rows of the proposal with the index type and description from Indices,
    ''' ordered by group. The inner join drops rows whose index code has no Indices record.
    ''' </summary>
    Public Function ConsultarPropostaPlanoIndexador(ByVal NumProp_ppi As Integer) As Repositorio.PropostaPlanoIndexador
        Try
            Dim rsRetorno As New Repositorio.PropostaPlanoIndexador
            With rsRetorno
                .Joins.Add("Indices", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Indices").CodIdx_ppi.JoinColumn = "Cod_idx"
                .Query.Joins("Indices").AddResultColumnFromJoinedTable("Tipo_idx")
                .Query.Joins("Indices").AddResultColumnFromJoinedTable("Descr_idx")
                .Where.NumProp_ppi.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumProp_ppi.Value = NumProp_ppi
                .Query.AddOrderBy(Repositorio.PropostaPlanoIndexador.ColumnNames.GrupoIdx_ppi, DAL.WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return rsRetorno
        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Narrows the index plan to one group of one proposal, returning index types ordered by index
    ''' code.
    ''' </summary>
    Public Function ConsultarPropostaPlanoIndexadorPorGrupoIdx(ByVal NumProp_ppi As Integer,
                                                            ByVal GrupoIdx_ppi As Int16) As Repositorio.PropostaPlanoIndexador
        Try
            Dim rsRetorno As New Repositorio.PropostaPlanoIndexador
            With rsRetorno
                .Joins.Add("Indices", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Indices").CodIdx_ppi.JoinColumn = "Cod_idx"
                .Query.Joins("Indices").AddResultColumnFromJoinedTable("Tipo_idx")
                .Where.NumProp_ppi.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumProp_ppi.Value = NumProp_ppi
                .Where.GrupoIdx_ppi.Operator = DAL.WhereParameter.Operand.Equal
                .Where.GrupoIdx_ppi.Value = GrupoIdx_ppi
                .Query.AddOrderBy(Repositorio.PropostaPlanoIndexador.ColumnNames.CodIdx_ppi, DAL.WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return rsRetorno
        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' In renegotiation mode, deletes only the index-plan rows that no received installment uses.
    ''' Otherwise it deletes all of the proposal's index-plan rows.
    ''' </summary>
    Public Sub ExcluirPropostaPlanoIndexadorPorNumProposta(ByVal numProposta As Integer, Optional ByVal isRenegociacao As Boolean = False)
        Try
            Dim objRepPropostaPlanoIndexador As New Repositorio.PropostaPlanoIndexador

            Dim strSQL As String = ""
            If isRenegociacao Then
                strSQL &= "DELETE PropostaPlanoIndexador "
                strSQL &= "FROM PropostaPlanoIndexador "
                ' Received installments are joined to their installments to get GrupoIdx_ppar and
                ' CodIdx_ppar. The outer LEFT JOIN then matches them to index-plan rows on
                ' proposal, group and index.
                strSQL &= "LEFT JOIN ( "
                strSQL &= "             SELECT * FROM PropostaParcelaRecebida "
                strSQL &= "             INNER JOIN PropostaParcela "
                strSQL &= "                ON PropostaParcela.NumProp_ppar = PropostaParcelaRecebida.NumProp_ppr "
                strSQL &= "                AND PropostaParcela.NumParc_ppar = PropostaParcelaRecebida.NumParc_ppr "
                strSQL &= "                AND PropostaParcela.NumParcGer_ppar = PropostaParcelaRecebida.NumParcGer_ppr "
                strSQL &= ") AS PropostaParcRec "
                strSQL &= "   ON PropostaParcRec.NumProp_ppr = PropostaPlanoIndexador.NumProp_ppi "
                strSQL &= "   AND PropostaParcRec.GrupoIdx_ppar = PropostaPlanoIndexador.GrupoIdx_ppi "
                strSQL &= "   AND PropostaParcRec.CodIdx_ppar = PropostaPlanoIndexador.CodIdx_ppi "
                ' Keeps only the index-plan rows with no matching received installment. For
                ' example, suppose proposal 10 has plan rows for group 1 index 3 and group 2 index
                ' 5, and one received installment belongs to group 1 index 3. In that case only
                ' the group 2 row is deleted.
                strSQL &= "WHERE PropostaParcRec.Num_ppr IS NULL "
                strSQL &= String.Format("  AND PropostaPlanoIndexador.NumProp_ppi = {0}; ", numProposta)
            Else
                strSQL &= "DELETE FROM PropostaPlanoIndexador "
                strSQL &= String.Format("WHERE NumProp_ppi = {0}; ", numProposta)
            End If

            ' Runs the raw text through ExecuteSql. The repository's Where filters are not set, so
            ' the proposal filter lives only in the SQL string.
            objRepPropostaPlanoIndexador.ExecuteSql(strSQL)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

#End Region
#Region "PROPOSTA_MODELO_PARC"

    ''' <summary>
    ''' Passes the info object straight to the repository's Insert.
    ''' </summary>
    Public Sub InserirPropostaModeloParc(ByVal Info As Repositorio.PropostaModeloParcInfo)
        Try
            Dim ObjRepPropostaModeloParc As New Repositorio.PropostaModeloParc
            ObjRepPropostaModeloParc.Insert(Info)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Passes the info object straight to the repository's Alter.
    ''' </summary>
    Public Sub AlterarPropostaModeloParc(ByVal Info As Repositorio.PropostaModeloParcInfo)
        Try
            Dim ObjRepPropostaModeloParc As New Repositorio.PropostaModeloParc
            ObjRepPropostaModeloParc.Alter(Info)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region
End Class
