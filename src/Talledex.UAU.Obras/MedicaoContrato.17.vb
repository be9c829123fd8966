' Builds and runs SQL Server queries for contract measurements: a contract summary with totals,
' the items of one measurement with their remaining balance, and the advances linked to a
' measurement with their per-item amounts, sums and discount groupings. Methods that return an
' entity take a SQL string, either from a Retornar… builder or built inline, pass it to
' loadDefaultView on a new entity object and return that object. The two Total methods instead run
' their SQL through SqlClientEntity.LoadSqlRecordset and read the single Total column.
' Item-filtered queries take a comma-separated item list that FormatarListaItensMedicao checks and
' rewrites before it goes into an IN clause.
Imports Talledex.UAU.Comp.Extensions
Imports Talledex.UAU.ContratosObras
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Obras.Controllers.EntitiesRequest
Imports Talledex.UAU.Obras.Controllers.ResponseModel
Imports Talledex.UAU.Obras.Extensions.Request
Imports Talledex.UAU.Obras.Extensions.Response
Imports Talledex.UAU.Obras.Services
Imports Talledex.UAU.Obras.Utilities
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.TeldeLin
Imports Newtonsoft.Json
Imports UAUADODB

Partial Public Class MedicaoContrato

    ''' <summary>
    ''' Returns one contract row with company description, obra description, supplier name and
    ''' contract-type active flag, plus three correlated sums. Total adds Qtde_itens times
    ''' Preco_itens over the contract's items, ValorMedido adds Total_item over every measurement of
    ''' the contract, and Acrescimos adds Valor_Acd only for Tipo_Acd = 0. The join to fn_ListEmpObr
    ''' receives "empresa|obra" with "," as separator and keeps only contracts of that company and
    ''' obra. Single quotes in obra are doubled in both places where it is embedded.
    ''' </summary>
    Private Function RetornarSQLConsultaItemMedicaoContrato(ByVal empresaAtual As Short, ByVal obra As String, ByVal contrato As Integer) As String
        Try
            ' The WHERE builds a "contract-company-obra" key per row and compares it with one
            ' literal. For example, contrato 15, empresaAtual 3 and obra AB'C produce the literal
            ' '15-3-AB''C', which matches a row only when Cod_cont is 15, the fn_ListEmpObr
            ' empresa is 3 and its obra is AB'C.
            Return "SELECT Contratos.*, Desc_emp, descr_obr,Nome_pes,TipoContrato.AtInat_TipCon," &
                   "        (SELECT ISNULL( SUM(CONVERT(NUMERIC(18, 2), [Qtde_itens] * [Preco_itens], 0)), 0) AS Total" &
                   "            FROM   ItensContrato" &
                   "            WHERE  Empresa_itens = empresa_cont" &
                   "                   AND Contrato_itens = cod_cont) AS Total," &
                                 "(SELECT ISNULL(SUM(CAST(Total_item AS NUMERIC(18, 2))), 0) AS ValorMedido" &
                                 "            FROM   Medicoes 				  INNER JOIN ItensMedicao" &
                                 "                        ON  ItensMedicao.Empresa_Item = Medicoes.Empresa_med" &
                                 "                        AND ItensMedicao.Contrato_Item = Medicoes.Contrato_med" &
                                 "                        AND ItensMedicao.CodMed_Item = Medicoes.Cod_med" &
                   "            WHERE  Empresa_med = Contratos.Empresa_cont AND Contrato_med = Contratos.cod_cont ) AS ValorMedido," &
                   "        (SELECT CAST(ISNULL(SUM(Valor_Acd), 0) AS NUMERIC(18, 2)) AS Acrescimos" &
                   "            FROM   AcresDescMedicao" &
                   "            WHERE  Empresa_Acd = Contratos.Empresa_cont  AND Contrato_Acd = Contratos.cod_cont AND Tipo_Acd = 0 )  AS Acrescimos" &
                   " FROM   Contratos" &
                   "        LEFT JOIN Pessoas ON  Pessoas.Cod_pes = Contratos.CodPes_Cont" &
                   "        LEFT JOIN TipoContrato  ON  TipoContrato.Cod_TipCon = Contratos.Tipo_Cont" &
                   "        LEFT JOIN Empresas  ON  Codigo_emp = Empresa_cont" &
                   "        LEFT JOIN Obras  ON  cod_obr = Obra_cont" &
                   "             AND Empresa_obr = Empresa_cont " &
                   $"       INNER JOIN ( SELECT * FROM   fn_ListEmpObr('{empresaAtual}|{Replace(obra, "'", "''")}', ',') )  AS A " &
                   "            ON  Empresa_cont = Empresa AND Obra_cont = Obra " &
                   $"WHERE  0 = 0 AND CAST(Cod_cont AS VARCHAR(10)) + '-' + CAST(empresa AS VARCHAR(10)) + '-' + obra IN ('{contrato}-{empresaAtual}-{Replace(obra, "'", "''")}') " &
                   "ORDER BY Cod_cont"

        Catch ex As Exception
            ' Throw with no argument rethrows the caught exception with its original stack trace,
            ' so callers see the failure as it was raised; the other handlers in this class do the
            ' same.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the items of one measurement into a new ItensMedicao, using the SQL built by
    ''' RetornarConsultaItensMedicao with the same three keys, and returns the loaded object.
    ''' </summary>
    Public Function ConsultarItensMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer) As ItensMedicao

        Dim itens As New ItensMedicao

        Try
            itens.loadDefaultView(RetornarConsultaItensMedicao(empresa, contrato, medicao))

            Return itens
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Declares no return type, so the SQL string comes back as Object;
    ''' ConsultarAdiantamentosItensMedicao assigns it to a String. The query yields one row for each
    ''' per-item amount (AdContSiMed) of each advance linked to the measurement. Each row carries
    ''' the advance number, its process number and discount calculation mode, the contract item and
    ''' the amount. An advance link with no per-item rows, or whose advance is missing from
    ''' AdiantamentoContrato, produces no row because both joins are inner.
    ''' </summary>
    Public Function RetornarConsultaAdiantamentosItensMedicao(ByVal empresa As Short, ByVal contrato As Integer, medicao As Integer)

        Try
            Return String.Format("SELECT vam.NumAdiant_AdMed, ac.NumProc_AdCont, ac.CalcDesc_AdCont, acsm.ItemContrato_AdSiMed, acsm.Valor_AdSiMed
                    FROM VincAdiantMedicao AS vam
                    INNER JOIN AdiantamentoContrato AS ac 
                    ON ac.Empresa_AdCont = vam.Empresa_AdMed 
                    AND ac.Contrato_AdCont = vam.Contrato_AdMed 
                    AND ac.Num_AdCont = vam.NumAdiant_AdMed
                    INNER JOIN AdContSiMed AS acsm 
                    ON acsm.Empresa_AdSiMed = vam.Empresa_AdMed 
                    AND acsm.Contrato_AdSiMed = vam.Contrato_AdMed 
                    AND acsm.NumAdiantVinc_AdSiMed = vam.NumAdiant_AdMed 
                    AND acsm.CodMed_AdSiMed = vam.CodMed_AdMed
                    WHERE vam.Empresa_AdMed = {0}
                    AND vam.Contrato_AdMed = {1}
                    AND vam.CodMed_AdMed = {2}", empresa, contrato, medicao)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs the per-item advance query for one company, contract and measurement and returns the
    ''' rows loaded into a new AdContSiMed object.
    ''' </summary>
    Public Function ConsultarAdiantamentosItensMedicao(ByVal empresa As Short, ByVal contrato As Integer, medicao As Integer) As AdContSiMed

        Dim adiantamentos As New AdContSiMed

        Try
            Dim sqlAdiantamentos As String = RetornarConsultaAdiantamentosItensMedicao(empresa, contrato, medicao)

            ' Carrega lista de adiantamentos do contrato acessado para a pesquisa
            adiantamentos.loadDefaultView(sqlAdiantamentos)

            Return adiantamentos
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sums per-item advance amounts for one measurement, limited to the given contract items, and
    ''' returns the sum as a Double. COALESCE turns an empty sum into 0. An aggregate with no GROUP
    ''' BY still yields one row, so with no matching items the result is 0. For example,
    ''' itensMedicao " 1, 2 ,'A'" becomes IN (1,2,'A'), and a blank list becomes IN (NULL), which
    ''' also totals 0.
    ''' </summary>
    Public Function ConsultarTotalAdiantamentosPorItensMedicao(
                     ByVal empresa As Short,
                     ByVal obra As String,
                     ByVal contrato As Integer,
                     medicao As Integer,
                     itensMedicao As String) As Double

        Dim rs As New Recordset
        Dim db As New SqlClientEntity
        Dim total As Double
        Dim Sql As String

        Try

            Sql = String.Format("SELECT coalesce(SUM(acsm.valor_adsimed),0) AS Total 
                      FROM AdContSiMed acsm 
                     WHERE acsm.empresa_adsimed = {0}
                       AND acsm.obra_adsimed = '{1}'
                       AND acsm.contrato_adsimed = {2}
                       AND acsm.codmed_adsimed = {3}
                       AND acsm.itemcontrato_adsimed In (", empresa, Replace(obra, "'", "''"), contrato, medicao)
            ' The item list is appended after String.Format has run, so its text is never parsed
            ' as part of the format string; the closing parenthesis ends the IN list opened above.
            Sql &= FormatarListaItensMedicao(itensMedicao) & ")"

            rs = db.LoadSqlRecordset(Sql)
            ' RecordCount is checked before reading so an empty recordset gives 0 instead of
            ' reading a field with no current row; because COALESCE never returns NULL, CDbl gets
            ' a number whenever a row exists.
            If rs.RecordCount <> 0 Then
                total = CDbl(rs.Fields("Total").Value)
            Else
                total = 0
            End If

            Return total

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same filter as ConsultarTotalAdiantamentosPorItensMedicao, but joins each per-item amount to
    ''' its advance on company, obra, contract and advance number and groups by the advance's
    ''' discount calculation mode. This returns one row per mode with its sum. For example, amounts
    ''' of 60 and 40 under mode 1 and 50 under mode 2 give two rows, (100, 1) and (50, 2). Per-item
    ''' amounts whose advance has no AdiantamentoContrato row are left out by the inner join. The
    ''' result is loaded into a new AdiantamentoContrato object.
    ''' </summary>
    Public Function ConsultarDescontosAdiantamentosPorItensMedicaoPorTipoCalculo(
                     ByVal empresa As Short,
                     ByVal obra As String,
                     ByVal contrato As Integer,
                     ByVal medicao As Integer,
                     ByVal itensMedicao As String) As AdiantamentoContrato

        Dim rs As New Recordset
        Dim db As New SqlClientEntity
        Dim descontos As New AdiantamentoContrato    'criando o objeto
        Dim sqlDescontos As String

        Try
            sqlDescontos = String.Format("SELECT coalesce(SUM(acsm.valor_adsimed),0) AS Total, CalcDesc_AdCont
                      FROM AdContSiMed acsm 
                    INNER JOIN AdiantamentoContrato ON Empresa_AdCont = Empresa_AdSiMed AND Obra_AdCont = Obra_AdSiMed AND Contrato_AdCont = Contrato_AdSiMed AND Num_AdCont = NumAdiantVinc_AdSiMed
                     WHERE acsm.empresa_adsimed = {0}
                       AND acsm.obra_adsimed = '{1}'
                       AND acsm.contrato_adsimed = {2}
                       AND acsm.codmed_adsimed = {3}
                       AND acsm.itemcontrato_adsimed In (", empresa, Replace(obra, "'", "''"), contrato, medicao)
            ' The GROUP BY has to come after the closing parenthesis of the IN list, so it is
            ' appended here instead of being part of the formatted text above.
            sqlDescontos &= FormatarListaItensMedicao(itensMedicao) & ")
                    GROUP BY CalcDesc_AdCont"

            'carrega lista de descontos do contrato acessado para a pesquisa
            descontos.loadDefaultView(sqlDescontos.ToString())

            Return descontos

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Rewrites a comma-separated item list into SQL literals, checking each element. Each part is
    ''' trimmed. A part wrapped in single quotes is kept as a quoted string, and a part that parses
    ''' as a plain decimal is kept as written. Anything else, including an empty part from "1,,2" or
    ''' exponent and thousands forms such as "1e5" or "1,000", throws ArgumentException. Splitting
    ''' ignores quotes, so "'a,b'" splits into "'a" and "b'", and both parts throw. For example, "
    ''' 12 , 'x''y' , -3.5" becomes "12,'x''y',-3.5".
    ''' </summary>
    Private Shared Function FormatarListaItensMedicao(ByVal itensMedicao As String) As String
        ' A null or blank list becomes NULL, which matches no item in the IN clause, without any
        ' element check.
        If String.IsNullOrWhiteSpace(itensMedicao) Then Return "NULL"
        Dim valores As New List(Of String)
        For Each parte As String In itensMedicao.Split(","c)
            Dim item As String = parte.Trim()
            Dim numero As Decimal
            If item.Length >= 2 AndAlso item.StartsWith("'") AndAlso item.EndsWith("'") Then
                ' Undoubling before redoubling keeps an escaped value from being escaped twice:
                ' 'O''Neil' unwraps to O'Neil and is written back as 'O''Neil'. A lone inner
                ' quote, as in 'a'b', is doubled to 'a''b'.
                Dim texto As String = item.Substring(1, item.Length - 2).Replace("''", "'")
                valores.Add("'" & texto.Replace("'", "''") & "'")
            ElseIf Decimal.TryParse(item, System.Globalization.NumberStyles.AllowLeadingSign Or System.Globalization.NumberStyles.AllowDecimalPoint, System.Globalization.CultureInfo.InvariantCulture, numero) Then
                ' The original text is kept, not numero, so "007" stays "007" in the SQL.
                valores.Add(item)
            Else
                Throw New ArgumentException("Lista de itens da medição inválida.", NameOf(itensMedicao))
            End If
        Next
        Return String.Join(",", valores)
    End Function

    ''' <summary>
    ''' Sums the linked amounts (Valor_AdMed) of every advance bound to the measurement, with no
    ''' item or obra filter, and returns the sum as a Double. The inner join to AdiantamentoContrato
    ''' on company, contract and advance number counts only links whose advance exists. With no
    ''' links the COALESCE gives 0.
    ''' </summary>
    Public Function ConsultarTotalAdiantamentosMedicao(
                     ByVal empresa As Short,
                     ByVal contrato As Integer,
                     ByVal medicao As Integer) As Double

        Dim rs As New Recordset
        Dim db As New SqlClientEntity
        Dim total As Double
        Dim Sql As String

        Try
            Sql = String.Format("SELECT COALESCE(SUM(Valor_AdMed),0) AS Total
                      FROM VincAdiantMedicao 
                INNER JOIN AdiantamentoContrato 
                        ON Empresa_AdCont = Empresa_AdMed
                       AND Contrato_AdCont = Contrato_AdMed
                       AND Num_AdCont = NumAdiant_AdMed 
                     WHERE Empresa_AdMed = {0}
                       AND Contrato_AdMed = {1}
                       AND CodMed_AdMed = {2} ", empresa, contrato, medicao)

            rs = db.LoadSqlRecordset(Sql)
            ' COALESCE keeps the single aggregate row non-null, so this branch only matters if the
            ' recordset comes back empty; in that case the total is 0.
            If rs.RecordCount <> 0 Then
                total = CDbl(rs.Fields("Total").Value)
            Else
                total = 0
            End If

            Return total
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Groups the measurement's linked advance amounts by discount calculation mode and returns one
    ''' row per mode in a new AdiantamentoContrato object. For example, links of 200 and 100 under
    ''' mode 1 give the single row (300, 1). Only links whose advance exists in AdiantamentoContrato
    ''' count.
    ''' </summary>
    Public Function ConsultarDescontosAdiantamentoMedicaoPorTipoCalculo(
                     ByVal empresa As Short,
                     ByVal contrato As Integer,
                     ByVal medicao As Integer) As AdiantamentoContrato

        Dim descontos As New AdiantamentoContrato    'criando o objeto

        Try
            Dim sqlDescontos As String
            sqlDescontos = String.Format("SELECT COALESCE(SUM(Valor_AdMed),0) AS Total, CalcDesc_AdCont
                      FROM VincAdiantMedicao 
                INNER JOIN AdiantamentoContrato 
                        ON Empresa_AdCont = Empresa_AdMed
                       AND Contrato_AdCont = Contrato_AdMed
                       AND Num_AdCont = NumAdiant_AdMed 
                     WHERE Empresa_AdMed = {0}
                       AND Contrato_AdMed = {1}
                       AND CodMed_AdMed = {2}
                  GROUP BY CalcDesc_AdCont", empresa, contrato, medicao)
            'carrega lista de descontos do contrato acessado para a pesquisa
            descontos.loadDefaultView(sqlDescontos.ToString())

            Return descontos

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the items of one measurement, ordered by ins_item. Each row has the contract item
    ''' description, unit, quantity and unit price at six decimals, total at two decimals, fiscal
    ''' service code and a remaining balance, SALDO. Items with no matching ItensContrato row are
    ''' dropped by the inner join, while missing composition or fiscal code rows leave those columns
    ''' NULL.
    ''' </summary>
    Public Function RetornarConsultaItensMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer) As String
        Try
            ' SALDO comes from OUTER APPLY over the item's ItensContSi rows: Total_ItSi minus the
            ' approved value (Preco_itsi summed across the process joins) and the advance value
            ' (AdContSi.Preco_AdSi for the same full key). For example, Total_ItSi 1000, approved
            ' 300 and advances 200 give 500. A row with no TABVINC match subtracts 0, and an item
            ' with no ItensContSi rows gets SALDO 0 through the outer ISNULL.
            Return String.Format("Select itenscont_item, ins_item, ic.Descr_itens, im.Unid_Item, CAST(qtde_item As NUMERIC(18, 6)) As qtde_item,
                           CAST(PrecoUnit_Item AS NUMERIC(18, 6)) AS PrecoUnit_Item, CAST(total_Item AS NUMERIC(18, 2)) AS total_Item,
                           NumCsf_comp, CodigoCsrf_csf, Descr_csf, ISNULL(saldo.saldo, 0) SALDO
                    FROM   ItensMedicao im
                    INNER JOIN ItensContrato ic
                    ON ic.Empresa_itens = im.Empresa_Item 
                    AND ic.Contrato_itens = im.Contrato_Item 
                    AND ic.Serv_itens = im.Ins_Item 
                    AND ic.Item_itens = im.ItensCont_Item
                    LEFT JOIN Composicoes ON Composicoes.Cod_comp = ic.Serv_itens
                    LEFT JOIN CodigoServicoFiscal ON Composicoes.NumCsf_comp = CodigoServicoFiscal.Num_csf
                    OUTER APPLY (SELECT SUM(
					                       Total_ItSi - ISNULL((TABVINC.Valor_Aprov + TABVINC.val_ad), 0)
				                       ) Saldo
			                    FROM   ItensContSi
				                       LEFT JOIN (
							                    SELECT ic.Item_Itens,
								                       ic.Serv_itens,
								                       ics.Empresa_ItSi,
								                       ics.Contrato_ItSi,
								                       ics.Item_ItSi,
								                       ics.Serv_ItSi,
								                       ics.ItemPl_ItSi,
								                       ics.Produto_ItSi,
								                       ics.ContratoPl_ItSi,
								                       ics.Obra_ItSi,
								                       ics.Ins_ItSi,
								                       ISNULL(SUM(Preco_itsi), 0) Valor_Aprov,
								                       ISNULL(
									                       (
										                       SELECT SUM(AdContSi.Preco_AdSi)
										                       FROM   AdContSi
										                       WHERE  AdContSi.Empresa_AdSi = ics.Empresa_ItSi
												                      AND AdContSi.NumContrato_AdSi = ics.Contrato_ItSi
												                      AND AdContSi.ItemCont_AdSi = ics.Item_ItSi
												                      AND AdContSi.Obra_AdSi = ics.Obra_ItSi
												                      AND AdContSi.InsumoPL_AdSi = ics.Ins_ItSi
												                      AND AdContSi.Comp_AdSi = ics.Serv_ItSi
												                      AND AdContSi.Item_AdSi = ics.ItemPl_ItSi
												                      AND AdContSi.Prod_AdSi = ics.Produto_ItSi
												                      AND AdContSi.Contrato_AdSi = ics.ContratoPl_ItSi
												                      AND AdContSi.ItemCont_AdSi = Item_Itens
									                       ),
									                       0
								                       ) val_ad
							                    FROM   ItensContrato ic
								                       INNER JOIN ItensContSi ics
										                    ON  ics.Empresa_ItSi = ic.Empresa_itens
										                    AND ics.Contrato_ItSi = ic.Contrato_itens
										                    AND ics.Item_ItSi = ic.Item_Itens
								                       LEFT JOIN vwdadosproc
										                    ON  empresa_dproc = empresa_itens
										                    AND contrato_dproc = contrato_itens
								                       LEFT JOIN Itens_Proc ip
										                    ON  ip.Empresa_Item = ic.Empresa_itens
										                    AND ip.CodInsProc_Item = ic.Serv_itens
										                    AND ip.ItemContProc_Item = ic.Item_Itens
										                    AND ip.NumProc_Item = NumProc_dproc
										                    AND ObraProc_item = Obra_dproc
								                       LEFT JOIN ItemProcSI ips
										                    ON  ips.Empresa_ItSi = ip.Empresa_Item
										                    AND ips.NumProc_itsi = ip.NumProc_Item
										                    AND ips.Obra_ItSi = ip.ObraProc_Item
										                    AND ips.InsumoProc_itsi = ip.CodInsProc_Item
										                    AND ics.Empresa_ItSi = ips.Empresa_ItSi
										                    AND ics.ContratoPl_ItSi = ips.Contrato_ItSi
										                    AND ics.Ins_ItSi = ips.InsumoPL_itsi
										                    AND ics.Obra_ItSi = ips.Obra_ItSi
										                    AND ics.Serv_ItSi = ips.Comp_itsi
										                    AND ics.ItemPl_ItSi = ips.Item_ItSi
										                    AND ics.Produto_ItSi = ips.Prod_itsi
							                    GROUP BY
								                       ic.Item_Itens,
								                       ic.Serv_itens,
								                       ics.Empresa_ItSi,
								                       ics.Contrato_ItSi,
								                       ics.Item_ItSi,
								                       ics.Serv_ItSi,
								                       ics.ItemPl_ItSi,
								                       ics.Produto_ItSi,
								                       ics.ContratoPl_ItSi,
								                       ics.Obra_ItSi,
								                       ics.Ins_ItSi
						                    ) TABVINC
						                    ON  TABVINC.Empresa_ItSi = ItensContSi.Empresa_ItSi
						                    AND TABVINC.Contrato_ItSi = ItensContSi.Contrato_ItSi
						                    AND TABVINC.Item_ItSi = ItensContSi.Item_ItSi
						                    AND TABVINC.Obra_ItSi = ItensContSi.Obra_ItSi
						                    AND TABVINC.Ins_ItSi = ItensContSi.Ins_ItSi
						                    AND TABVINC.Serv_ItSi = ItensContSi.Serv_ItSi
						                    AND TABVINC.ItemPl_ItSi = ItensContSi.ItemPl_ItSi
						                    AND TABVINC.Produto_ItSi = ItensContSi.Produto_ItSi
						                    AND TABVINC.ContratoPl_ItSi = ItensContSi.ContratoPl_ItSi
			                    WHERE  ItensContSi.Empresa_ItSi = im.Empresa_Item
				                       AND ItensContSi.Contrato_ItSi = im.Contrato_Item
				                       AND ItensContSi.Item_ItSi = im.ItensCont_Item) saldo  
                    WHERE im.empresa_item = {0}
                    AND im.contrato_item = {1}
                    AND im.codmed_item = {2}
                    ORDER BY ins_item", empresa, contrato, medicao)
        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the advances linked to one measurement into a new VincAdiantMedicao, using the SQL
    ''' built by RetornarConsultaAdiantamentoVinculado, and returns the loaded object.
    ''' </summary>
    Public Function ConsultarAdiantamentoVinculado(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer, ByVal medicao As Integer) As VincAdiantMedicao

        Dim adiantamentosVinculados As New VincAdiantMedicao

        Try
            adiantamentosVinculados.loadDefaultView(RetornarConsultaAdiantamentoVinculado(empresa, obra, contrato, medicao))

            Return adiantamentosVinculados
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns one row per advance linked to the measurement, ordered by advance number. Each row
    ''' has the link columns, the advance's calculation mode, obra and process number, and the
    ''' process supplier's code, name and CPF. It also carries the cheque name and attachments flag
    ''' of that process, a parent advance number and the sum of excess values. The nine placeholders
    ''' take company and escaped obra three times, once for each subquery, then company, contract
    ''' and measurement for the outer filter. obra narrows only the subqueries; the outer rows are
    ''' chosen by company, contract and measurement alone.
    ''' </summary>
    Public Function RetornarConsultaAdiantamentoVinculado(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer, ByVal medicao As Integer) As String
        Try
            ' TAB merges process rows from Dados_Proc and Parc_Proc, where parcel status is not 2,
            ' with rows from ContasPagas, then regroups by process, keeping the largest cheque
            ' name and parcel number and turning NULL attachments into 0. Processes with no
            ' Parc_Proc row drop out of the first branch, since NULL fails the status test.
            ' Because TAB and PESSOAS are inner joins, an advance whose process or supplier is not
            ' found for that company and obra yields no row.
            Return String.Format("SELECT Empresa_AdMed,
                           Contrato_AdMed,
                           NumAdiant_AdMed,
                           CodMed_AdMed,
                           Valor_AdMed,
                           CodMedOrigem_AdMed,
                           TAB.Anexos_Proc,
                           AD.Num_AdCont,
                           Pessoas.Cod_pes,
                           Pessoas.Nome_Pes,
                           Pessoas.cpf_pes,
                           TAB.ChqNome_Proc,
                           AD.CalcDesc_AdCont,
                           AD.Obra_AdCont,
                           AD.NumProc_AdCont,
                           ISNULL(AdiantPai, NumAdiant_AdMed) AdiantPai,
                           ISNULL(acsm.ValorExcedente_AdSiMed, 0) ValorExcedente_AdSiMed
                    FROM   VincAdiantMedicao
                           INNER JOIN AdiantamentoContrato AD
                                ON  (Empresa_AdMed = AD.Empresa_AdCont)
                                AND (Contrato_AdMed = AD.Contrato_AdCont)
                                AND (NumAdiant_AdMed = AD.Num_AdCont)
                           INNER JOIN (
                                    SELECT Empresa_Proc,
                                           Obra_Proc,
                                           Num_Proc,
                                           CodForn_Proc,
                                           MAX(ChqNome_Proc)  AS ChqNome_Proc,
                                           MAX(NumParc_Proc)  AS NumParc_Proc,
                                           Anexos_Proc
                                    FROM   (
                                               SELECT Dados_Proc.Empresa_Proc,
                                                      Dados_Proc.Obra_Proc,
                                                      Dados_Proc.Num_Proc,
                                                      Dados_Proc.CodForn_Proc,
                                                      Parc_Proc.ChqNome_Proc,
                                                      MAX(NumParc_Proc) AS NumParc_Proc,
                                                      ISNULL(Anexos_Proc, 0) AS Anexos_Proc
                                               FROM   Dados_Proc
                                                      LEFT JOIN Parc_Proc
                                                           ON  Dados_Proc.Empresa_Proc = Parc_Proc.Empresa_Proc
                                                           AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc
                                                           AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc
                                               WHERE  Dados_Proc.Empresa_Proc = {0}
                                                      AND Dados_Proc.Obra_Proc = '{1}'
                                                      AND StatusParc_Proc <> 2
                                               GROUP BY
                                                      Dados_Proc.Empresa_Proc,
                                                      Dados_Proc.Num_Proc,
                                                      Dados_Proc.Obra_Proc,
                                                      Dados_Proc.CodForn_Proc,
                                                      Parc_Proc.ChqNome_Proc,
                                                      Anexos_Proc
                                               UNION ALL  SELECT CP.Empresa_Pag,
                                                                 CP.ObraProc_Pag,
                                                                 CP.NumProc_Pag,
                                                                 CP.CodForn_Pag,
                                                                 CP.ChqNome_Pag,
                                                                 MAX(CP.NumParc_Pag) AS NumParc_Aux,
                                                                 ISNULL(Anexos_Pag, 0) AS Anexos_Proc
                                                          FROM   ContasPagas CP
                                                          WHERE  CP.Empresa_Pag = {2}
                                                                 AND CP.ObraProc_Pag = '{3}'
                                                          GROUP BY
                                                                 CP.Empresa_Pag,
                                                                 CP.ObraProc_Pag,
                                                                 CP.NumProc_Pag,
                                                                 CP.CodForn_Pag,
                                                                 CP.ChqNome_Pag,
                                                                 Anexos_Pag
                                           )                  AS Dados
                                    GROUP BY
                                           Empresa_Proc,
                                           Obra_Proc,
                                           Num_Proc,
                                           CodForn_Proc,
                                           Anexos_Proc
                                ) TAB
                                ON  Empresa_Proc = AD.Empresa_AdCont
                                AND Obra_Proc = AD.Obra_AdCont
                                AND Num_Proc = AD.NumProc_AdCont
                           INNER JOIN PESSOAS WITH(NOLOCK)
                                ON  Cod_Pes = CodForn_Proc
                           LEFT JOIN (
                                    SELECT pv.Empresa_PrVinc,
                                           pv.Obra_PrVinc,
                                           pv.NumProcVinc_PrVinc,
                                           ac.Contrato_AdCont,
                                           MAX(ac.Num_AdCont) AS AdiantPai
                                    FROM   ProcVinc pv
                                           INNER JOIN AdiantamentoContrato ac
                                                ON  pv.Empresa_PrVinc = ac.Empresa_AdCont
                                                AND pv.Obra_PrVinc = ac.Obra_AdCont
                                                AND pv.NumProc_PrVinc = ac.NumProc_AdCont
                                    WHERE  Empresa_PrVinc = {4}
                                           AND Obra_PrVinc = '{5}'
                                    GROUP BY
                                           pv.Empresa_PrVinc,
                                           pv.Obra_PrVinc,
                                           pv.NumProcVinc_PrVinc,
                                           ac.Contrato_AdCont
                                )  AS AdiantProcVinc
                                ON  AdiantProcVinc.Empresa_PrVinc = ad.Empresa_AdCont
                                AND AdiantProcVinc.Obra_PrVinc = ad.Obra_AdCont
                                AND AdiantProcVinc.NumProcVinc_PrVinc = ad.NumProc_AdCont
                                AND AdiantProcVinc.Contrato_AdCont = ad.Contrato_AdCont
                           OUTER APPLY (
                                SELECT SUM(acsm.ValorExcedente_AdSiMed) ValorExcedente_AdSiMed
                                FROM   AdContSiMed AS acsm
                                WHERE  acsm.Empresa_AdSiMed = VincAdiantMedicao.Empresa_AdMed
                                       AND acsm.Contrato_AdSiMed = VincAdiantMedicao.Contrato_AdMed
                                       AND acsm.CodMed_AdSiMed = VincAdiantMedicao.CodMed_AdMed
                                       AND acsm.NumAdiantVinc_AdSiMed = VincAdiantMedicao.NumAdiant_AdMed
                                       AND ISNULL(acsm.ValorExcedente_AdSiMed, 0) <> 0
                            ) acsm
                    WHERE  Empresa_AdMed = {6}
                           AND Contrato_AdMed = {7}
                           AND CodMed_AdMed = {8}
                    ORDER BY NumAdiant_AdMed", empresa, Replace(obra, "'", "''"), empresa, Replace(obra, "'", "''"), empresa, Replace(obra, "'", "''"), empresa, contrato, medicao)
        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
