' Builds one raw SQL statement that lists purchase requisition items for a set of company/work
' pairs and runs it through the ItensCot_temp entity. A first ItensCot_temp instance only
' generates the SELECT list and the base joins, and manually written LEFT JOINs to Pessoas are
' appended after it. A second, fresh instance generates the remaining derived-table joins, the
' WHERE filters and the ORDER BY. Its leading SELECT header is then cut out so both fragments form
' one statement. That second instance loads the result and is returned. Filters are written inline
' as literal SQL text rather than parameters, so every string is quoted and its single quotes
' doubled first.
Option Strict Off
Option Explicit On

Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerRequisicaoCompra

    ''' <summary>
    ''' Optional arguments act as "no filter" markers: -1 for numRequicao and "" for the text
    ''' arguments. Because VB compares Nothing as equal to "", a Nothing argument also skips its
    ''' filter.
    ''' </summary>
    Public Function ConsultarItensRequisicoesGeral(ByVal empresaObra As String, _
                                                    Optional ByVal numRequicao As Integer = -1, _
                                                    Optional ByVal dataInicio As String = "", _
                                                    Optional ByVal dataFim As String = "", _
                                                    Optional ByVal filtroSemHierarq As Boolean = False, _
                                                    Optional ByVal retornaItensExcluidos As Boolean = True, _
                                                    Optional ByVal codigoFornecedor As String = "", _
                                                    Optional ByVal estagioRequisicao As String = "", _
                                                    Optional ByVal insumoRequisicao As String = "") As ItensCot_temp

        ' pedidos and reqCompra are never loaded. They only supply TearOff WHERE parameters on
        ' their columns, which are valid because the first statement joins Pedidos and
        ' RequisicaoCompra.
        Dim itensCot As New ItensCot_temp
        Dim pedidos As New Pedidos
        Dim reqCompra As New RequisicaoCompra


        ' Reused for every filter below; each TearOff call yields a new parameter, which is
        ' configured and then handed to the query.
        Dim filtroMestres As WhereParameter
        Dim itensTemp As New StringBuilder

        Try

            With itensCot

                .Query.AddResultExpression("ItensCot_temp.* ")
                ' The round trip through style 103 (dd/mm/yyyy) drops the time part, so DataAlt is
                ' midnight of the same day. Style 108 then gives the time alone, e.g. a stamp at
                ' 14:05:30 yields HoraAlt "14:05:30".
                .Query.AddResultExpression("CONVERT(DATETIME,CONVERT(VARCHAR(10), DataAlt_temp, 103),103)", "DataAlt")
                .Query.AddResultExpression("CONVERT(varchar,DataAlt_temp,108)", "HoraAlt")
                .Query.AddResultColumn(Pedidos.ColumnNames.CasaDecQtde_Ped)
                .Query.AddResultColumn(Pedidos.ColumnNames.CasaDecPreco_Ped)
                .Query.AddResultColumn(Pedidos.ColumnNames.Quem_ped)
                .Query.AddResultColumn(Pedidos.ColumnNames.DtPedido_ped)
                .Query.AddResultColumn(Pedidos.ColumnNames.Obra_ped)
                .Query.AddResultColumn(Pedidos.ColumnNames.ObsPedido_ped)
                .Query.AddResultColumn(Pedidos.ColumnNames.Tipo_ped)
                .Query.AddResultExpression("CONVERT(DATETIME,CONVERT(VARCHAR(10), Pedidos.DtPedido_ped, 103),103)", "DtPedido")
                .Query.AddResultExpression("CONVERT(varchar,DtPedido_Ped,108)", "HoraPedido")
                .Query.AddResultExpression("COALESCE(InsumosGeral.Descr_ins,'Registro não encontrado') ", "Descr_ins")
                .Query.AddResultColumn(InsumosGeral.ColumnNames.Categ_ins)
                .Query.AddResultColumn(InsumosGeral.ColumnNames.Cap_ins)
                ' Rounded to two decimals in SQL, e.g. quantity 2.5 at price 1.333 gives 3.3325,
                ' returned as 3.33.
                .Query.AddResultExpression("ROUND((QtdeCot_temp * PrecoOrc_temp), 2)", "VlTotal")
                .Query.AddResultColumn(ItensCot_temp.ColumnNames.Num_ReqComp)
                ' A stored order number of 0 is returned as NULL, so callers see "no purchase
                ' order" rather than order zero.
                .Query.AddResultExpression("CASE WHEN RequisicaoCompra.NumOC_ReqComp = 0 THEN NULL ELSE NumOC_ReqComp END", "NumOC_ReqComp")
                .Query.AddResultColumn(ItensCot_temp.ColumnNames.Estagio_ReqComp)
                .Query.AddResultColumn(ItensCot_temp.ColumnNames.NumAc_ReqComp)
                .Query.AddResultColumn(ItensCot_temp.ColumnNames.NumReqG_ReqComp)
                .Query.AddResultColumn(ItensCot_temp.ColumnNames.Origem_ReqComp)
                .Query.AddResultColumn(ItensCot_temp.ColumnNames.CodForn_ReqComp)
                .Query.AddResultColumn(ItensCot_temp.ColumnNames.Codigo_emp)
                .Query.AddResultColumn(ItensCot_temp.ColumnNames.Desc_emp)
                .Query.AddResultColumn(ItensCot_temp.ColumnNames.Descr_obr)
                .Query.AddResultColumn(ItensCot_temp.ColumnNames.Uf_obr)
                .Query.AddResultColumn(ItensCot_temp.ColumnNames.Descricao_Mar)

                'Verificação se o insumo está contido na LFF
                .Query.AddResultExpression("CASE WHEN EmLFF.CodIns_icfo is null THEN 0 ELSE 1 END", "UtilizaEmLFF")

                'Contrato para FAT. DIRETO
                .Query.AddResultColumn("COALESCE(Contrato_rfd, '')", "Contrato_rfd")

                'Colunas resultados do comparativo
                .Query.AddResultExpression("CASE WHEN CodFornMin_CompTemp IS NULL THEN '' ELSE CAST(CodFornMin_CompTemp AS VARCHAR) + ' - ' + FornMin.nome_pes END [CodFornMin_CompTemp]")
                ' Comparativo columns come from a LEFT JOIN, so an item with no comparison gets
                ' price 0 and an empty supplier label instead of NULL. Otherwise the label reads
                ' "code - name", with the name taken from one of the Pessoas aliases appended
                ' after the generated SQL.
                .Query.AddResultColumn("COALESCE(PrecoMin_CompTemp, 0)", "PrecoMin_CompTemp")
                .Query.AddResultExpression("CASE WHEN CodFornMeta_CompTemp IS NULL THEN '' ELSE CAST(CodFornMeta_CompTemp AS VARCHAR) + ' - ' + FornMeta.nome_pes END [CodFornMeta_CompTemp]")
                .Query.AddResultColumn("COALESCE(PrecoMeta_CompTemp, 0)", "PrecoMeta_CompTemp")
                .Query.AddResultExpression("CASE WHEN CodFornFat_CompTemp IS NULL THEN '' ELSE CAST(CodFornFat_CompTemp AS VARCHAR) + ' - ' + FornFat.nome_pes END [CodFornFat_CompTemp]")
                .Query.AddResultColumn("COALESCE(PrecoFat_CompTemp, 0)", "PrecoFat_CompTemp")
                .Query.AddResultExpression("CASE WHEN CodFornMinGeral_CompTemp IS NULL THEN '' ELSE cast(CodFornMinGeral_CompTemp AS VARCHAR) + ' - ' + FornMinGeral.nome_pes END [CodFornMinGeral_CompTemp]")
                .Query.AddResultColumn("COALESCE(PrecoMinGeral_CompTemp, 0)", "PrecoMinGeral_CompTemp")

                ' INNER joins here drop any item without a matching insumo, order, requisition,
                ' company or work. The "Registro não encontrado" fallback on Descr_ins only
                ' applies when the joined description itself is NULL.
                .Joins.Add(InsumosGeral.es.TableName, JoinParameter.enumJoinType._INNER)
                .Joins(InsumosGeral.es.TableName).Insumo_temp.JoinColumn = InsumosGeral.ColumnNames.Cod_ins

                .Joins.Add(Pedidos.es.TableName, JoinParameter.enumJoinType._INNER)
                .Joins(Pedidos.es.TableName).Empresa_temp.JoinColumn = Pedidos.ColumnNames.Empresa_ped
                .Joins(Pedidos.es.TableName).Obra_temp.JoinColumn = Pedidos.ColumnNames.Obra_ped
                .Joins(Pedidos.es.TableName).NumPedido_temp.JoinColumn = Pedidos.ColumnNames.Cod_ped

                .Joins.Add(RequisicaoCompra.es.TableName, JoinParameter.enumJoinType._INNER)
                .Joins(RequisicaoCompra.es.TableName).Empresa_temp.JoinColumn = RequisicaoCompra.ColumnNames.Empresa_ReqComp
                .Joins(RequisicaoCompra.es.TableName).Obra_temp.JoinColumn = RequisicaoCompra.ColumnNames.Obra_ReqComp
                .Joins(RequisicaoCompra.es.TableName).NumPedido_temp.JoinColumn = RequisicaoCompra.ColumnNames.NumPed_ReqComp

                .Joins.Add("RequisicoesFaturamentoDireto", JoinParameter.enumJoinType._LEFT)
                .Joins("RequisicoesFaturamentoDireto").Empresa_temp.JoinColumn = "Empresa_rfd"
                ' Joins on company plus the requisition's ReqFatDireto_ReqComp number. Because the
                ' join is LEFT, requisitions without direct billing still appear, with
                ' Contrato_rfd coalesced to ''.
                .Joins("RequisicoesFaturamentoDireto").AddJoinCondition(.Joins(RequisicaoCompra.es.TableName), RequisicaoCompra.Parameters.ReqFatDireto_ReqComp, WhereParameter.Operand.Equal).JoinColumn = "Num_rfd"

                'Join para relacionar a tabela auxiliar com as informações de comparativo de itens.
                .Joins.Add(ItensCotComparativos_temp.es.TableName, JoinParameter.enumJoinType._LEFT)
                ' Matches on company, work, order and insumo, so each item row picks up at most
                ' its own comparison row per that key.
                .Joins(ItensCotComparativos_temp.es.TableName).Empresa_temp.JoinColumn = ItensCotComparativos_temp.ColumnNames.Empresa_CompTemp
                .Joins(ItensCotComparativos_temp.es.TableName).Obra_temp.JoinColumn = ItensCotComparativos_temp.ColumnNames.Obra_CompTemp
                .Joins(ItensCotComparativos_temp.es.TableName).NumPedido_temp.JoinColumn = ItensCotComparativos_temp.ColumnNames.NumPed_CompTemp
                .Joins(ItensCotComparativos_temp.es.TableName).Insumo_temp.JoinColumn = ItensCotComparativos_temp.ColumnNames.InsServ_CompTemp

                .Joins.Add(Empresas.es.TableName, JoinParameter.enumJoinType._INNER)
                .Joins(Empresas.es.TableName).Empresa_temp.JoinColumn = Empresas.ColumnNames.Codigo_emp

                .Joins.Add(Obras.es.TableName, JoinParameter.enumJoinType._INNER)
                .Joins(Obras.es.TableName).Empresa_temp.JoinColumn = Obras.ColumnNames.Empresa_obr
                .Joins(Obras.es.TableName).Obra_temp.JoinColumn = Obras.ColumnNames.Cod_obr

                .Joins.Add(MarcaInsumo.es.TableName, JoinParameter.enumJoinType._LEFT)
                .Joins(MarcaInsumo.es.TableName).Marca_Temp.JoinColumn = MarcaInsumo.ColumnNames.Codigo_Mar

                ' The four Pessoas aliases must follow the generated FROM/JOIN text because the
                ' CodForn*_CompTemp expressions above refer to them by name. Without them the
                ' statement fails.
                itensTemp.AppendLine(.Query.GenerateSQL("AND") & vbCrLf & _
                                     " LEFT JOIN [Pessoas] As FornMin On FornMin.cod_pes = CodFornMin_CompTemp" & vbCrLf & _
                                     "                   LEFT JOIN [Pessoas] As FornMeta On FornMeta.cod_pes = CodFornMeta_CompTemp" & vbCrLf & _
                                     "                   LEFT JOIN [Pessoas] As FornFat On fornfat.cod_pes = CodFornFat_CompTemp" & vbCrLf & _
                                     "                   LEFT JOIN [Pessoas] As FornMinGeral On FornMinGeral.cod_pes = CodFornMinGeral_CompTemp" & vbCrLf)

            End With

            'Aproveita o ItensCot_Temp como Where
            itensCot = New ItensCot_temp

            ' A fresh instance is used so its generated SQL carries only the joins, filters and
            ' ordering below. This object is also the one loaded and returned.
            With itensCot
                'Empresa/Obra
                .Joins.Add(String.Concat("SELECT * FROM fn_ListEmpObr('", Replace(empresaObra, "'", "''"), "',',')"), "EmpObras", JoinParameter.enumJoinType._INNER, True)
                .Joins("EmpObras").Empresa_temp.JoinColumn = "Empresa"
                .Joins("EmpObras").Obra_temp.JoinColumn = "Obra"
                ' DISTINCT keeps an insumo that appears in several control entries of the same
                ' budget from multiplying item rows. A match only sets UtilizaEmLFF to 1.
                .Joins.Add("SELECT DISTINCT icfo.CodIns_icfo, CurvaABC.EmpresaOrc_abc, CurvaABC.ObraOrc_abc " & _
                             "FROM ItensControleFisicoOrcamento icfo " & vbCrLf & _
                             vbTab & vbTab & vbTab & vbTab & "             INNER JOIN ControleFisicoOrcamento cfo ON cfo.Num_cfo = icfo.NumCfo_icfo" & vbCrLf & _
                             vbTab & vbTab & vbTab & vbTab & "             INNER JOIN CurvaABC ON Num_abc = NumAbc_cfo", "EmLFF", JoinParameter.enumJoinType._LEFT, True)
                .Joins("EmLFF").Empresa_temp.JoinColumn = CurvaABC.ColumnNames.EmpresaOrc_abc
                .Joins("EmLFF").Obra_temp.JoinColumn = CurvaABC.ColumnNames.ObraOrc_abc
                .Joins("EmLFF").Insumo_temp.JoinColumn = ItensControleFisicoOrcamento.ColumnNames.CodIns_icfo


                'Apenas itens sem contrato de fornecimento
                .Where.Cotacao_temp.Value = 0
                ' UseParameter = False makes each value go into the SQL text verbatim. This is why
                ' string values below are wrapped in quotes and escaped before being assigned.
                .Where.Cotacao_temp.UseParameter = False

                'Filtro para considerar apenas Mestres
                filtroMestres = pedidos.Where.TearOff.Tipo_ped

                filtroMestres.UseParameter = False
                filtroMestres.Operator = WhereParameter.Operand.Equal
                ' The type code 8 is compared as an inline number against Pedidos.Tipo_ped.
                filtroMestres.Value = 8
                .Query.AddWhereParemeter(filtroMestres)

                ' Excluded items are filtered out only on request. By default (True) they are
                ' returned along with the rest.
                If Not retornaItensExcluidos Then
                    filtroMestres = itensCot.Where.TearOff.Excluido_temp
                    filtroMestres.UseParameter = False
                    filtroMestres.Operator = WhereParameter.Operand.NotEqual
                    filtroMestres.Value = 1
                    .Query.AddWhereParemeter(filtroMestres)
                End If

                If Not String.IsNullOrEmpty(insumoRequisicao) Then
                    filtroMestres = itensCot.Where.TearOff.Insumo_temp
                    filtroMestres.UseParameter = False
                    filtroMestres.Operator = WhereParameter.Operand.Equal
                    ' Quoted and escaped here directly rather than through
                    ' LiteralTextoConsultaItens, so surrounding quotes in the argument are not
                    ' trimmed.
                    filtroMestres.Value = String.Concat("'", Replace(insumoRequisicao, "'", "''"), "'")
                    .Query.AddWhereParemeter(filtroMestres)
                End If

                If codigoFornecedor <> "" Then

                    filtroMestres = reqCompra.Where.TearOff.CodForn_ReqComp
                    filtroMestres.UseParameter = False
                    filtroMestres.Operator = WhereParameter.Operand.Like
                    ' LIKE gets the value without added wildcards, so it behaves as equality
                    ' unless the caller includes % or _ in codigoFornecedor.
                    filtroMestres.Value = LiteralTextoConsultaItens(codigoFornecedor)
                    .Query.AddWhereParemeter(filtroMestres)

                End If

                If estagioRequisicao <> "" Then

                    filtroMestres = reqCompra.Where.TearOff.Estagio_ReqComp
                    filtroMestres.UseParameter = False
                    filtroMestres.Operator = WhereParameter.Operand.Like
                    filtroMestres.Value = LiteralTextoConsultaItens(estagioRequisicao)
                    .Query.AddWhereParemeter(filtroMestres)

                End If

                ' -1 is the "no requisition" marker. Any other number, including 0, becomes an
                ' equality filter.
                If numRequicao <> -1 Then

                    filtroMestres = reqCompra.Where.TearOff.Num_ReqComp
                    filtroMestres.UseParameter = False
                    filtroMestres.Operator = WhereParameter.Operand.Equal
                    filtroMestres.Value = numRequicao
                    .Query.AddWhereParemeter(filtroMestres)

                End If

                ' The date range applies only when both ends are given. A single date is ignored,
                ' and `And` evaluates both comparisons, which is harmless here.
                If dataInicio <> "" And dataFim <> "" Then

                    filtroMestres = pedidos.Where.TearOff.DtPedido_ped
                    filtroMestres.UseParameter = False
                    filtroMestres.Operator = WhereParameter.Operand.GreaterThanOrEqual
                    filtroMestres.Value = LiteralTextoConsultaItens(dataInicio)
                    .Query.AddWhereParemeter(filtroMestres)

                    filtroMestres = pedidos.Where.TearOff.DtPedido_ped
                    filtroMestres.UseParameter = False
                    filtroMestres.Operator = WhereParameter.Operand.LessThanOrEqual
                    ' Moves dataFim to the next midnight and subtracts 3 ms, giving 23:59:59.997
                    ' of that day, the last DATETIME value before the next day. Orders placed any
                    ' time on the end date are therefore included.
                    filtroMestres.Value = "DATEADD(MILLISECOND, -3, DATEADD(DAY, DATEDIFF(DAY, 0, " & LiteralTextoConsultaItens(dataFim) & ") + 1, 0))"
                    .Query.AddWhereParemeter(filtroMestres)

                End If

                ' With filtroSemHierarq the statement has no ORDER BY at all, so row order is left
                ' to the database.
                If Not filtroSemHierarq Then
                    .Query.AddOrderBy(ItensCot_temp.ColumnNames.ItemPed_Temp, WhereParameter.Dir.ASC)
                    .Query.AddOrderBy(ItensCot_temp.ColumnNames.NumPedido_temp, WhereParameter.Dir.DESC)
                End If


            End With

            ' Appending after the first fragment lets the second query's joins, WHERE and ORDER BY
            ' follow the first statement's FROM and its Pessoas joins.
            itensTemp.AppendLine(vbCrLf & itensCot.Query.GenerateSQL("AND") & vbCrLf)

            ' Removes the SELECT header the second fragment starts with, so only its join and
            ' filter text remains attached to the first statement. If that header text changes,
            ' the combined SQL would contain two SELECTs.
            Dim texto = Replace(itensTemp.ToString(), "SELECT ItensCot_temp.* FROM ItensCot_temp", "").ToString()

            ' Runs the assembled raw SQL and fills this second entity instance with the rows.
            itensCot.loadDefaultView(texto)

            Return itensCot

        Catch ex As Exception

            ' Rethrows unchanged, preserving the original stack trace.
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Turns a user value into a quoted SQL string literal for inline WHERE values.
    ''' </summary>
    Private Function LiteralTextoConsultaItens(ByVal valor As String) As String
        ' Strips outer quotes, doubles inner ones, then re-wraps, e.g. 'AB'C' becomes AB'C, then
        ' AB''C, returned as 'AB''C'. A Nothing valor would fail at Trim, but callers only pass
        ' values already compared against "".
        Return String.Concat("'", Replace(valor.Trim("'"c), "'", "''"), "'")
    End Function

End Class
