' Builds and runs the SQL that lists the units tied to a payment process, with company, work,
' product, sale status and one owner name per unit. Both public methods take the same path: a
' first query yields the product and period numbers of the process's units, these are grouped by
' product, and each group gets an owner map from a lookup helper. That map feeds a detail query
' builder, whose texts are joined with UNION ALL and run through one UnidadePer repository. The
' owner map has to be built before the detail query, because its keys and values become the filter
' of the owner subquery. When no unit is found, the tax-account variant falls back to a query
' whose owner join is filtered only by company, while the sales variant returns an empty
' recordset.
Imports Talledex.UAU.Infra
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports System.Web.Services.Protocols
Imports System.Linq
Imports UAUADODB

Partial Public Class GerProcessoPagamento
    Implements IDisposable

#Region "Procedimentos envolvendo processos de pagamento vinculados a contas de tributos"

    Public Function ConsultarProdutoDoProcessoDePagamento(ByVal empresa As Integer, ByVal obra As String, ByVal numeroProcesso As Integer) As Recordset

        Dim resultConsulta As Recordset

        Dim SQL As String

        ' One repository instance runs every query of this method: the unit lookup, the fallback
        ' and the final UNION ALL.
        Dim Unidade As New Repositorio.UnidadePer

        Dim rs = New Recordset()

        Dim UnidadesProprietarios As New Dictionary(Of Integer, String)

        Dim UnidadesPorProduto As New Dictionary(Of Integer, Dictionary(Of Integer, Integer))

        Try
            'Obtem código do produto e numero da periodicidade dos itens do processo de pagamento
            SQL = ObtenhaConsultaObterUnidadesDoProcessoDePagamento(empresa, obra, numeroProcesso)

            rs = Unidade.ExecuteSql(SQL)

            While (Not rs.EOF)

                ' Both fields are read as Object and converted implicitly to Integer when used as
                ' dictionary keys and values below.
                Dim numeroPer As Object = rs.Fields("NumPer_unid").Value

                Dim prodUnidade As Object = rs.Fields("Prod_unid").Value

                ' Grouped by product, then keyed by NumPer_unid, so the same period number under
                ' two products stays apart.
                If Not UnidadesPorProduto.ContainsKey(prodUnidade) Then
                    UnidadesPorProduto.Add(prodUnidade, New Dictionary(Of Integer, Integer))
                End If
                ' The inner value repeats the product code; ObtenhaProprietariosDaUnidades reads
                ' it back from the first entry as the product filter. A repeated product/period
                ' pair in the rows makes Add throw ArgumentException, so the lookup query must
                ' return each unit once.
                UnidadesPorProduto(prodUnidade).Add(numeroPer, prodUnidade)

                rs.MoveNext()

            End While

            ' No unit rows means the process has nothing to group. The fallback query filters the
            ' owner join by company only, so a unit with several owners comes back once per owner.
            If UnidadesPorProduto.Count = 0 Then

                SQL = ObtenhaConsultaProcessoDePagamentoNaoVinculadosComContaTributo(empresa, obra, numeroProcesso)

                Return Unidade.ExecuteSql(SQL)

            End If

            'Consultar os proprietarios da unidade

            ' Each product gets its own owner lookup and detail query. With several products, each
            ' detail query is limited to its product and the results are joined with UNION ALL.
            ' The Integer values are converted implicitly to the String parameters.
            Dim consultas As New List(Of String)

            For Each grupo As KeyValuePair(Of Integer, Dictionary(Of Integer, Integer)) In UnidadesPorProduto

                ' The map holds one entry per period number of this product: the chosen owner
                ' code, or an empty string when no owner was found. Because every group has at
                ' least one unit, the map is never empty, which the detail builders need for their
                ' trimming step.
                UnidadesProprietarios = ObtenhaProprietariosDaUnidades(empresa, grupo.Value)

                SQL = ObtenhaConsultaDetalhesDaUnidadeDoProcessoDePagamento(obra, numeroProcesso, empresa, grupo.Key, UnidadesProprietarios)

                ' The detail query is filtered by process, not by product, so with products 10 and
                ' 20 the query built for 10 would also return product 20's rows with a null owner,
                ' and UNION ALL would repeat them. Wrapping each text in a WHERE Prod_unid filter
                ' keeps only the rows whose owners were resolved for that group. With one product,
                ' all rows already belong to it, so the text is used as is.
                consultas.Add(If(UnidadesPorProduto.Count = 1, SQL, String.Format("SELECT * FROM ({0}) AS UnidadesProduto WHERE Prod_unid = {1}", SQL, grupo.Key)))

            Next

            ' With a single element, Join returns that text unchanged and no UNION ALL is added.
            ' With several, every text has the same column list, which UNION ALL requires.
            SQL = String.Join(" UNION ALL ", consultas)

            resultConsulta = Unidade.ExecuteSql(SQL)

        Catch ex As Exception

            ' A bare Throw rethrows the same exception with its original stack trace.
            Throw

        End Try

        Return resultConsulta

    End Function

    Public Function ConsultarItensVendaProcessoPagamento(ByVal empresa As Integer, ByVal obra As String, ByVal numeroProcesso As Integer) As Recordset

        Dim resultConsulta As Recordset

        Dim SQL As String

        Dim Unidade As New Repositorio.UnidadePer

        Dim rs = New Recordset()

        Dim UnidadesProprietarios As New Dictionary(Of Integer, String)

        Dim UnidadesPorProduto As New Dictionary(Of Integer, Dictionary(Of Integer, Integer))

        Try
            'Obtem código do produto e numero da periodicidade dos itens do processo de pagamento
            SQL = ObtenhaConsultaObterUnidadesDoProcessoDePagamentoVenda(empresa, obra, numeroProcesso)

            ' Reads the same NumPer_unid and Prod_unid columns as the tax-account variant, but for
            ' the sales items of the process.
            rs = Unidade.ExecuteSql(SQL)

            While (Not rs.EOF)

                Dim numeroPer As Object = rs.Fields("NumPer_unid").Value

                Dim prodUnidade As Object = rs.Fields("Prod_unid").Value

                ' Grouped by product as in ConsultarProdutoDoProcessoDePagamento.
                If Not UnidadesPorProduto.ContainsKey(prodUnidade) Then
                    UnidadesPorProduto.Add(prodUnidade, New Dictionary(Of Integer, Integer))
                End If
                ' As above, a repeated product/period pair in the rows makes Add throw.
                UnidadesPorProduto(prodUnidade).Add(numeroPer, prodUnidade)

                rs.MoveNext()

            End While

            If UnidadesPorProduto.Count = 0 Then

                ' The 1 = 0 condition returns no rows, but the recordset still has UnidadePer's
                ' columns rather than the detail query's layout.
                SQL = "select * from unidadeper where 1 = 0"

                Return Unidade.ExecuteSql(SQL)

            End If

            'Consultar os proprietarios da unidade

            Dim consultas As New List(Of String)

            For Each grupo As KeyValuePair(Of Integer, Dictionary(Of Integer, Integer)) In UnidadesPorProduto

                ' This owner lookup has its own sales-side query; like the tax-account lookup, it
                ' yields one entry per period number of the group.
                UnidadesProprietarios = ObtenhaProprietariosDaUnidadesVenda(empresa, grupo.Value)

                SQL = RetornaConsultaDetalhesItensVendaProcessoPagamento(obra, numeroProcesso, empresa, grupo.Key, UnidadesProprietarios)

                ' Same per-product wrap as in the tax-account variant. It works because the detail
                ' text is a derived table exposing Prod_unid.
                consultas.Add(If(UnidadesPorProduto.Count = 1, SQL, String.Format("SELECT * FROM ({0}) AS UnidadesProduto WHERE Prod_unid = {1}", SQL, grupo.Key)))

            Next

            SQL = String.Join(" UNION ALL ", consultas)

            resultConsulta = Unidade.ExecuteSql(SQL)

        Catch ex As Exception

            Throw

        End Try

        Return resultConsulta

    End Function

    ''' <summary>
    ''' Lists every tax-account parcel of the process together with its unit, product, work,
    ''' company, tax type and the names of all the unit's owners in the company. The caller uses it
    ''' when the unit lookup returns nothing.
    ''' </summary>
    Private Shared Function ObtenhaConsultaProcessoDePagamentoNaoVinculadosComContaTributo(ByVal empresa As Integer, ByVal obra As String, ByVal numeroProcesso As Integer) As String

        ' {0} and {1} both receive the company code: one limits the owner subquery, the other
        ' limits the process. The work code has single quotes doubled so it stays inside its SQL
        ' literal. Status 1 reads '1 - Locada' only when the unit detail's contract type is 1 or
        ' 2. Because UnidadeDetalhe is a LEFT JOIN, a missing detail gives NULL, which fails IN
        ' and falls to '1 - Vendida'. Codes outside 0 to 10 give a NULL status. The INNER JOINs
        ' drop parcels lacking a tax account, unit, product, work, company or tax type.
        Return String.Format("SELECT Empresas.Codigo_emp,
                           Empresas.Desc_emp,
                           Obras.Cod_obr,
                           Obras.descr_obr,
                           UnidadePer.Prod_unid,
                           PrdSrv.Descricao_psc,
                           UnidadePer.NumPer_unid,
	                       UnidadePer.Identificador_unid,
	                       Pessoas.nome_pes,
                           CASE
                               WHEN UnidadePer.Vendido_unid = 0 THEN '0 - Disponível'
                               WHEN UnidadePer.Vendido_unid = 1 THEN CASE
                                                                         WHEN UnidadeDetalhe.TipoContrato_udt IN (1,
                                                                                                                  2) THEN '1 - Locada'
                                                                         ELSE '1 - Vendida'
                                                                     END
                               WHEN UnidadePer.Vendido_unid = 2 THEN '2 - Reservado'
                               WHEN UnidadePer.Vendido_unid = 3 THEN '3 - Proposta'
                               WHEN UnidadePer.Vendido_unid = 4 THEN '4 - Quitado'
                               WHEN UnidadePer.Vendido_unid = 5 THEN '5 - Escriturado'
                               WHEN UnidadePer.Vendido_unid = 6 THEN '6 - Em venda'
                               WHEN UnidadePer.Vendido_unid = 7 THEN '7 - Suspenso'
                               WHEN UnidadePer.Vendido_unid = 8 THEN '8 - Fora de venda'
                               WHEN UnidadePer.Vendido_unid = 9 THEN '9 - Em acerto'
                               WHEN UnidadePer.Vendido_unid = 10 THEN '10 - Dação'
                           END AS Vendido_unid,
                           ContaTributo.Descr_ct,
                           ContaTributoParcela.Parcela_ctp,
                           ContaTributoParcela.TipoCt_ctp,
                           TipoContaTributo.Descr_tct,
                           ContaTributoParcela.AnoExercicio_ctp,
                           ContaTributoParcela.Vencimento_ctp
                    FROM ContaTributoParcela
                    INNER JOIN ContaTributo 
	                    ON ContaTributo.Tipo_ct = ContaTributoParcela.TipoCt_ctp
	                    AND ContaTributo.Num_ct = ContaTributoParcela.NumCt_ctp
                    INNER JOIN UnidadePer 
	                    ON UnidadePer.Empresa_unid = ContaTributo.Empresa_ct
	                    AND UnidadePer.Prod_unid = ContaTributo.ProdUnid_ct
	                    AND UnidadePer.NumPer_unid = ContaTributo.NumPerUnid_ct
                    INNER JOIN PrdSrv 
	                    ON PrdSrv.NumProd_psc = UnidadePer.Prod_unid
                    INNER JOIN Obras 
	                    ON Obras.Empresa_obr = ContaTributoParcela.EmpresaProc_ctp
	                    AND Obras.cod_obr = ContaTributoParcela.ObraProc_ctp
                    INNER JOIN Empresas 
	                    ON Empresas.Codigo_emp = Obras.Empresa_obr
                    LEFT JOIN UnidadeDetalhe 
	                    ON UnidadeDetalhe.Empresa_udt = UnidadePer.Empresa_unid
	                    AND UnidadeDetalhe.Prod_udt = UnidadePer.Prod_unid
	                    AND UnidadeDetalhe.NumPer_udt = UnidadePer.NumPer_unid
                    INNER JOIN TipoContaTributo 
	                    ON TipoContaTributo.Tipo_tct = ContaTributo.Tipo_ct
                    LEFT JOIN (SELECT UnidadeProprietario.Empresa_unp, UnidadeProprietario.Prod_unp,
                                                   UnidadeProprietario.NumPer_unp, UnidadeProprietario.CodPes_unp
                                   FROM UnidadeProprietario
                                   WHERE Empresa_unp = {0}) as UnidadeProprietario 
                                 ON UnidadePer.Empresa_Unid = Empresa_unp
                                    AND UnidadePer.Prod_unid = Prod_unp 
                                    AND UnidadePer.NumPer_unid = NumPer_unp
                    LEFT JOIN Pessoas 
                                 ON UnidadeProprietario.CodPes_unp = cod_pes  
							WHERE EmpresaProc_ctp = {1}
                            AND ObraProc_ctp = '{2}'
                            AND NumProc_ctp = {3}",
                 empresa, empresa, Replace(obra, "'", "''"), numeroProcesso)

    End Function

    ''' <summary>
    ''' Same columns and joins as the fallback query, but the owner subquery is limited to the units
    ''' and owners in UnidadesProprietarios. That gives at most one owner row per unit whose owner
    ''' was found. codigoEmpresa and codigoProduto arrive as Integers converted to String.
    ''' </summary>
    Private Shared Function ObtenhaConsultaDetalhesDaUnidadeDoProcessoDePagamento(ByVal obra As String,
                                                                                 ByVal numeroProcesso As Integer,
                                                                                 ByVal codigoEmpresa As String,
                                                                                 ByVal codigoProduto As String,
                                                                                 ByVal UnidadesProprietarios As Dictionary(Of Integer, String)) As String
        ' Holds an OR chain with one parenthesised condition per unit of the product.
        Dim filtroProprietario As String = ""

        For Each prop As KeyValuePair(Of Integer, String) In UnidadesProprietarios

            ' For company 1, product 10 and map {101: "55", 102: ""}, the loop yields
            ' "(Empresa_unp = 1 AND Prod_unp = 10 AND NumPer_unp = 101 AND CodPes_unp = 55)
            ' OR(Empresa_unp = 1 AND Prod_unp = 10 AND NumPer_unp = 102 ) OR", with line breaks
            ' inside each group. A unit with an empty owner gets no CodPes_unp condition, so all
            ' its owners pass and the unit can appear once per owner.
            filtroProprietario += String.Format("(Empresa_unp = {0}
                                        AND Prod_unp = {1}
                                        AND NumPer_unp = {2}
                                        {3}",
                                                codigoEmpresa, codigoProduto, prop.Key,
                                                IIf(prop.Value = "",
                                                    ") OR",
                                                    String.Format("AND CodPes_unp = {0}) OR", prop.Value)))
        Next

        ' Count here is the LINQ character count, equal to the length; dropping the last two
        ' characters removes the trailing "OR". An empty map would make the length negative and
        ' Substring would throw, so callers must pass at least one unit.
        filtroProprietario = filtroProprietario.Substring(0, filtroProprietario.Count - 2)

        ' The owner filter is placed inside the derived table's WHERE, so it limits which owner
        ' rows the LEFT JOIN can match without removing parcels. A parcel whose unit has no
        ' matching owner row still appears, with a NULL nome_pes.
        Dim Consulta = String.Format("SELECT Empresas.Codigo_emp,
                           Empresas.Desc_emp,
                           Obras.Cod_obr,
                           Obras.descr_obr,
                           UnidadePer.Prod_unid,
                           PrdSrv.Descricao_psc,
                           UnidadePer.NumPer_unid,
	                       UnidadePer.Identificador_unid,
	                       Pessoas.nome_pes,
                           CASE
                               WHEN UnidadePer.Vendido_unid = 0 THEN '0 - Disponível'
                               WHEN UnidadePer.Vendido_unid = 1 THEN CASE
                                                                         WHEN UnidadeDetalhe.TipoContrato_udt IN (1,
                                                                                                                  2) THEN '1 - Locada'
                                                                         ELSE '1 - Vendida'
                                                                     END
                               WHEN UnidadePer.Vendido_unid = 2 THEN '2 - Reservado'
                               WHEN UnidadePer.Vendido_unid = 3 THEN '3 - Proposta'
                               WHEN UnidadePer.Vendido_unid = 4 THEN '4 - Quitado'
                               WHEN UnidadePer.Vendido_unid = 5 THEN '5 - Escriturado'
                               WHEN UnidadePer.Vendido_unid = 6 THEN '6 - Em venda'
                               WHEN UnidadePer.Vendido_unid = 7 THEN '7 - Suspenso'
                               WHEN UnidadePer.Vendido_unid = 8 THEN '8 - Fora de venda'
                               WHEN UnidadePer.Vendido_unid = 9 THEN '9 - Em acerto'
                               WHEN UnidadePer.Vendido_unid = 10 THEN '10 - Dação'
                           END AS Vendido_unid,
                           ContaTributo.Descr_ct,
                           ContaTributoParcela.Parcela_ctp,
                           ContaTributoParcela.TipoCt_ctp,
                           TipoContaTributo.Descr_tct,
                           ContaTributoParcela.AnoExercicio_ctp,
                           ContaTributoParcela.Vencimento_ctp
                    FROM ContaTributoParcela
                    INNER JOIN ContaTributo 
	                    ON ContaTributo.Tipo_ct = ContaTributoParcela.TipoCt_ctp
	                    AND ContaTributo.Num_ct = ContaTributoParcela.NumCt_ctp
                    INNER JOIN UnidadePer 
	                    ON UnidadePer.Empresa_unid = ContaTributo.Empresa_ct
	                    AND UnidadePer.Prod_unid = ContaTributo.ProdUnid_ct
	                    AND UnidadePer.NumPer_unid = ContaTributo.NumPerUnid_ct
                    INNER JOIN PrdSrv 
	                    ON PrdSrv.NumProd_psc = UnidadePer.Prod_unid
                    INNER JOIN Obras 
	                    ON Obras.Empresa_obr = ContaTributoParcela.EmpresaProc_ctp
	                    AND Obras.cod_obr = ContaTributoParcela.ObraProc_ctp
                    INNER JOIN Empresas 
	                    ON Empresas.Codigo_emp = Obras.Empresa_obr
                    LEFT JOIN UnidadeDetalhe 
	                    ON UnidadeDetalhe.Empresa_udt = UnidadePer.Empresa_unid
	                    AND UnidadeDetalhe.Prod_udt = UnidadePer.Prod_unid
	                    AND UnidadeDetalhe.NumPer_udt = UnidadePer.NumPer_unid
                    INNER JOIN TipoContaTributo 
	                    ON TipoContaTributo.Tipo_tct = ContaTributo.Tipo_ct
                    LEFT JOIN (SELECT UnidadeProprietario.Empresa_unp, UnidadeProprietario.Prod_unp,
                                                   UnidadeProprietario.NumPer_unp, UnidadeProprietario.CodPes_unp
                                   FROM UnidadeProprietario
                                   WHERE {0}) as UnidadeProprietario 
                                 ON UnidadePer.Empresa_Unid = Empresa_unp
                                    AND UnidadePer.Prod_unid = Prod_unp 
                                    AND UnidadePer.NumPer_unid = NumPer_unp
                                LEFT JOIN Pessoas 
                                 ON UnidadeProprietario.CodPes_unp = cod_pes ",
                filtroProprietario)

        ' Kept apart from the SELECT text and appended after it. The leading space separates it
        ' from the "cod_pes " that ends the query, and the work code's quotes are doubled as in
        ' the fallback.
        Dim filtroConsulta = String.Format(" WHERE EmpresaProc_ctp = {0}
                            AND ObraProc_ctp = '{1}'
                            AND NumProc_ctp = {2}",
         codigoEmpresa, Replace(obra, "'", "''"), numeroProcesso)

        Return String.Format("{0}{1}", Consulta, filtroConsulta)

    End Function

    ''' <summary>
    ''' Sales counterpart of the tax-account detail builder. It starts from the owner cost divisions
    ''' paid by the process's transfers instead of tax-account parcels, and builds the owner filter
    ''' the same way, with the same non-empty-map requirement.
    ''' </summary>
    Private Shared Function RetornaConsultaDetalhesItensVendaProcessoPagamento(ByVal obra As String,
                                                                                 ByVal numeroProcesso As Integer,
                                                                                 ByVal codigoEmpresa As String,
                                                                                 ByVal codigoProduto As String,
                                                                                 ByVal UnidadesProprietarios As Dictionary(Of Integer, String)) As String
        Dim filtroProprietario As String = ""

        For Each prop As KeyValuePair(Of Integer, String) In UnidadesProprietarios

            ' Same fragment shape as the tax-account builder: one parenthesised group per unit,
            ' ending in "OR", with CodPes_unp added only when an owner code is present.
            filtroProprietario += String.Format("(Empresa_unp = {0}
                                        AND Prod_unp = {1}
                                        AND NumPer_unp = {2}
                                        {3}",
                                                codigoEmpresa, codigoProduto, prop.Key,
                                                IIf(prop.Value = "",
                                                    ") OR",
                                                    String.Format("AND CodPes_unp = {0}) OR", prop.Value)))
        Next

        ' Drops the final "OR"; an empty map would make Substring throw here too.
        filtroProprietario = filtroProprietario.Substring(0, filtroProprietario.Count - 2)

        ' The text opens "SELECT * FROM (" and an inner SELECT DISTINCT, but the derived table is
        ' closed only by the condition built below, so neither string is valid SQL on its own. The
        ' inner joins link each cost division to its payments on five key columns, and each
        ' payment to a transfer by transfer number. DISTINCT collapses the repeats that arise when
        ' one division has several payments. The work column comes from RepassePgto.ObraPgto_rpp,
        ' and no tax-account columns are returned.
        Dim Consulta = String.Format("SELECT * 
                           FROM (SELECT DISTINCT empresas.Codigo_emp, empresas.Desc_emp, RepassePgto.ObraPgto_rpp, Obras.descr_obr, UnidadePer.Prod_unid, PrdSrv.Descricao_psc,  UnidadePer.NumPer_unid,
                                        UnidadePer.Identificador_unid,  Pessoas.nome_pes,
                                   CASE
                                       WHEN UnidadePer.Vendido_unid = 0 THEN '0 - Disponível'
                                       WHEN UnidadePer.Vendido_unid = 1 THEN CASE
                                                                                 WHEN UnidadeDetalhe.TipoContrato_udt IN (1,
                                                                                                                          2) THEN '1 - Locada'
                                                                                 ELSE '1 - Vendida'
                                                                             END
                                       WHEN UnidadePer.Vendido_unid = 2 THEN '2 - Reservado'
                                       WHEN UnidadePer.Vendido_unid = 3 THEN '3 - Proposta'
                                       WHEN UnidadePer.Vendido_unid = 4 THEN '4 - Quitado'
                                       WHEN UnidadePer.Vendido_unid = 5 THEN '5 - Escriturado'
                                       WHEN UnidadePer.Vendido_unid = 6 THEN '6 - Em venda'
                                       WHEN UnidadePer.Vendido_unid = 7 THEN '7 - Suspenso'
                                       WHEN UnidadePer.Vendido_unid = 8 THEN '8 - Fora de venda'
                                       WHEN UnidadePer.Vendido_unid = 9 THEN '9 - Em acerto'
                                       WHEN UnidadePer.Vendido_unid = 10 THEN '10 - Dação'
                                   END AS Vendido_unid
                           FROM CustasProprietarioDivisao
                          INNER JOIN CustaProprietarioPagamento
                             ON CustasProprietarioDivisao.Empresa_cpd = CustaProprietarioPagamento.Empresa_cpp
                            AND CustasProprietarioDivisao.Prod_cpd = CustaProprietarioPagamento.Prod_cpp
                            AND CustasProprietarioDivisao.NumPer_cpd = CustaProprietarioPagamento.NumPer_cpp
                            AND CustasProprietarioDivisao.CodPes_cpd = CustaProprietarioPagamento.CodPes_cpp
                            AND CustasProprietarioDivisao.Num_cpd = CustaProprietarioPagamento.NumCpd_cpp
                          INNER JOIN RepassePgto
                             ON CustaProprietarioPagamento.NumRepasseRpp_cpp = RepassePgto.NumRepasse_rpp
                          INNER JOIN Empresas
                             ON CustasProprietarioDivisao.Empresa_cpd = Empresas.Codigo_emp
                          INNER JOIN Obras
                             ON RepassePgto.ObraPgto_rpp = obras.cod_obr      
                          INNER JOIN UnidadePer
                             ON CustasProprietarioDivisao.Empresa_cpd = UnidadePer.Empresa_unid
                            AND CustasProprietarioDivisao.Prod_Cpd = Unidadeper.Prod_unid
                            AND CustasProprietarioDivisao.NumPer_cpd = UnidadePer.NumPer_unid
                           LEFT JOIN UnidadeDetalhe 
                                  ON UnidadeDetalhe.Empresa_udt = UnidadePer.Empresa_unid
                                  AND UnidadeDetalhe.Prod_udt = UnidadePer.Prod_unid
                                  AND UnidadeDetalhe.NumPer_udt = UnidadePer.NumPer_unid
                           INNER JOIN PrdSrv
                                   ON PrdSrv.NumProd_psc = UnidadePer.Prod_unid
                            LEFT JOIN (SELECT UnidadeProprietario.Empresa_unp, UnidadeProprietario.Prod_unp,
                                              UnidadeProprietario.NumPer_unp, UnidadeProprietario.CodPes_unp
                                         FROM UnidadeProprietario
                                         WHERE {0}) as UnidadeProprietario 
                                            ON UnidadePer.Empresa_Unid = Empresa_unp
                                           AND UnidadePer.Prod_unid = Prod_unp 
                                           AND UnidadePer.NumPer_unid = NumPer_unp
                            LEFT JOIN Pessoas 
                                   ON UnidadeProprietario.CodPes_unp = cod_pes",
                filtroProprietario)

        ' Filters the transfers by company, work and process, then closes the derived table opened
        ' in the query text and names it UnidadesRepasse. That name lets the caller wrap the whole
        ' text again with its own Prod_unid filter.
        Dim condicao = String.Format(" WHERE RepassePgto.EmpresaPgto_rpp = {0}
                            AND RepassePgto.ObraPgto_rpp = '{1}'
                            AND RepassePgto.NumProc_rpp = {2} ) AS UnidadesRepasse",
         codigoEmpresa, Replace(obra, "'", "''"), numeroProcesso)

        ' The order matters: the query text must come first, so the closing parenthesis in the
        ' condition matches the one the query opened.
        Return String.Format("{0}{1}", Consulta, condicao)

    End Function

    ''' <summary>
    ''' Consulta a primeira combinação Empresa/Proprietário/Imóvel
    ''' </summary>
    Private Shared Function ObtenhaProprietariosDaUnidades(ByVal EmpresaProp As Object, ByVal Unidades As Dictionary(Of Integer, Integer)) As Dictionary(Of Integer, String)

        Dim rs As Recordset = New Recordset()

        Dim proprietarios As Repositorio.UnidadeProprietario = New Repositorio.UnidadeProprietario()

        Dim SqlProExec As Object

        Dim unidade As KeyValuePair(Of Integer, Integer)

        Dim Unidades_Proprietarios As New Dictionary(Of Integer, String)

        ' Only units reached through a tax account that has at least one parcel are considered,
        ' with no process filter. GROUP BY folds the repeats produced by several parcels. TOP 1
        ' with the ordering keeps the owner with the largest share, and ties go to the name that
        ' sorts first: owners at 60% and 40% give the 60% one, and two at 50% named Ana and Bruno
        ' give Ana.
        Dim sql As String = "Select TOP 1 UnidadeProprietario.Empresa_unp, UnidadeProprietario.Prod_unp,
                              UnidadeProprietario.NumPer_unp, UnidadeProprietario.CodPes_unp, UnidadeProprietario.PorcImovel_unp, Pessoas.Nome_pes
                        From ContaTributoParcela
                        INNER Join ContaTributo 
                            On ContaTributo.Tipo_ct = ContaTributoParcela.TipoCt_ctp
	                        And ContaTributo.Num_ct = ContaTributoParcela.NumCt_ctp
                        INNER Join UnidadePer 
                            On UnidadePer.Empresa_unid = ContaTributo.Empresa_ct
	                        And UnidadePer.Prod_unid = ContaTributo.ProdUnid_ct
	                        And UnidadePer.NumPer_unid = ContaTributo.NumPerUnid_ct
                        INNER Join UnidadeProprietario 
                            On UnidadePer.Empresa_Unid = Empresa_unp
                            And UnidadePer.Prod_unid = Prod_unp 
                            And UnidadePer.NumPer_unid = NumPer_unp
                        INNER Join Pessoas 
                            On UnidadeProprietario.CodPes_unp = cod_pes
                        INNER Join PrdSrv 
                            On PrdSrv.NumProd_psc = UnidadePer.Prod_unid
                        WHERE Empresa_unid = {0}
	                        And Prod_unp = {1}
	                        And NumPer_unp IN ({2})
                        GROUP BY UnidadeProprietario.Empresa_unp, UnidadeProprietario.Prod_unp,
                              UnidadeProprietario.NumPer_unp, UnidadeProprietario.CodPes_unp, UnidadeProprietario.PorcImovel_unp, Pessoas.Nome_pes
                        ORDER BY UnidadeProprietario.PorcImovel_unp DESC, Pessoas.Nome_pes"


        ' One query per unit, so the number of database round trips equals the number of period
        ' numbers in the group.
        For Each unidade In Unidades

            ' The product code comes from the first entry; the caller passes the units of one
            ' product at a time.
            SqlProExec = String.Format(sql, EmpresaProp, Unidades.FirstOrDefault.Value, unidade.Key)

            rs = proprietarios.ExecuteSql(SqlProExec)

            ' A unit without an owner row linked this way falls to the Else branch.
            If rs.RecordCount > 0 Then

                Dim UnidadeProp = rs.Fields("NumPer_unp").Value

                Dim Proprietario = rs.Fields("CodPes_unp").Value

                ' The key taken from the row equals the current unit key, because the query
                ' filters on it. The owner code is stored converted to String, in the form the
                ' detail builders put into CodPes_unp.
                Unidades_Proprietarios.Add(UnidadeProp, Proprietario)

            Else

                ' The empty string marks a unit with no owner found, which the detail builders
                ' turn into a condition with no owner filter.
                Unidades_Proprietarios.Add(unidade.Key, "")

            End If

        Next


        ' Has exactly one entry per entry of Unidades, so a non-empty input gives a non-empty map.
        Return Unidades_Proprietarios

    End Function


#End Region

End Class
