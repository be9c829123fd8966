' Builds and runs the SQL behind a broker's commission statement, the broker's advances, the works
' a user can see and the commissions pending release. The two private builders only return query
' text. That text uses @CodPessoa without declaring it, so whoever runs it must first declare or
' bind that name. Both builders produce the same eighteen columns in the same order, one as
' CRÉDITO rows from commissions and one as DÉBITO rows from advance links. The public methods hand
' their SQL to the LoadSqlRecordset of an Obras, AdiantamentoComissao or ControleComissao instance
' and return its Recordset. Every date filter inlines the text FormatarDataBD returns instead of
' binding a parameter.
Imports System.Security.Cryptography
Imports System.Text
Imports Talledex.UAU.Comp.Exceptions
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.DAL.Interfaces.Comp
Imports Talledex.UAU.Repositorio
Imports Comp.Dominio
Imports Talledex.UAU.Interfaces.Infra.DataAccess

Partial Public Class GerComissao

    ''' <summary>
    ''' Returns, without running it, a query for one broker's commission credits: one row per
    ''' grouped commission, with sale, client, company and work names attached. The optional dates
    ''' filter on the commission's expected payment date, and saldo switches those filters to select
    ''' rows due before the period or with no expected date.
    ''' </summary>
    Private Function ConsultarComissoesCoretor(dataInicio As Date?, dataFim As Date?, Optional saldo As Boolean? = False) As String

        Dim sql As String
        Dim query As New Text.StringBuilder
        Try

            ' The outer select fixes the column order that ConsultarAbatimentosCorretor repeats,
            ' so the two results line up column for column.
            query.AppendLine("SELECT ControleComissao.Codigo, ControleComissao.Nome, Tipo, Origem, ControleComissao.Valor, Saldo, ")
            query.AppendLine("    ControleComissao.DataPrevista, ControleComissao.DataPagamento, Identificador, ControleComissao.CodigoCliente, ")
            query.AppendLine("    ControleComissao.MotivoCancelamento, ControleComissao.Empresa, ControleComissao.Obra, ControleComissao.Venda, ")
            query.AppendLine("    ControleComissao.TipoLancamento, ControleComissao.NomeCliente, ControleComissao.DescricaoEmpresa, ControleComissao.DescricaoObra ")
            query.AppendLine("FROM ( ")
            query.AppendLine("    SELECT ControleComissao.CodPes_ctrc AS Codigo, ControleComissao.DataPrevPgto_ctrc AS DataPrevista, ")
            query.AppendLine("        ControleComissao.Empresa_ctrc AS Empresa, ControleComissao.Obra_ctrc AS Obra, ControleComissao.NumVend_ctrc AS Venda,  ")
            query.AppendLine("        ControleComissao.Obs_ctrc AS MotivoCancelamento, ControleComissao.DataPgto_ctrc AS DataPagamento, ")
            ' Net value is commission plus surcharge minus discount, each summed over the group,
            ' cast to two decimals; for example 1000 + 50 - 20 gives 1030.00.
            query.AppendLine("        ControleComissao.TipoLanc_ctrc AS TipoLancamento, CAST((ValComissao_ctrc + ValAcrescimo_ctrc - ValDesconto_ctrc) AS NUMERIC(18, 2)) AS Valor, ")
            query.AppendLine("        Pessoas.nome_pes AS Nome, Vendas.Cliente_Ven AS CodigoCliente, Cliente.nome_pes AS NomeCliente, ")
            ' Type, origin and Saldo are constants here, so every row of this query is a 'CRÉDITO'
            ' from 'VENDA' with Saldo 0.0.
            query.AppendLine("        'CRÉDITO' AS Tipo, 'VENDA' AS Origem, 0.0 AS Saldo, Empresas.Desc_emp AS DescricaoEmpresa, Obras.descr_obr AS DescricaoObra, ")
            ' Joins the unit identifiers of the sale as ' | ' + id through FOR XML PATH, and STUFF
            ' deletes the second character, the first pipe. For units A and B, " | A | B" becomes
            ' "  A | B". When the sale has no units the subquery is NULL, so Identificador is
            ' NULL.
            query.AppendLine("        Identificador = STUFF( ( ")
            query.AppendLine("            SELECT ' | ' + Identificador_unid FROM UnidadePer AS UP ")
            query.AppendLine("            INNER JOIN ( ")
            query.AppendLine("                SELECT Empresa_itv, NumVend_Itv, Obra_Itv, Produto_Itv, CodPerson_Itv ")
            query.AppendLine("                FROM ItensVenda ")
            ' UNION, not UNION ALL, merges items of ordinary and received sales and drops
            ' duplicate rows, so a unit listed in both tables appears once.
            query.AppendLine("                UNION ")
            query.AppendLine("                SELECT Empresa_itr, NumVend_Itr, Obra_Itr, Produto_Itr, CodPerson_Itr ")
            query.AppendLine("                FROM ItensRecebidas ")
            query.AppendLine("            ) AS IV ")
            query.AppendLine("            ON  IV.Empresa_itv = UP.Empresa_unid ")
            query.AppendLine("            AND IV.Produto_Itv = UP.Prod_unid ")
            query.AppendLine("            AND IV.CodPerson_Itv = UP.NumPer_unid ")
            query.AppendLine("            WHERE  IV.Empresa_itv = Vendas.empresa_ven ")
            query.AppendLine("            AND IV.NumVend_Itv = Vendas.Num_Ven ")
            query.AppendLine("            AND IV.Obra_Itv = Vendas.obra_ven  ")
            query.AppendLine("        FOR XML PATH('') ), 2, 1, '') ")
            query.AppendLine("    FROM ( ")
            ' Groups the broker's commission rows by company, work, sale, dates, position, note
            ' and entry type, and sums value, surcharge and discount. Several installments sharing
            ' those keys therefore come out as one row.
            query.AppendLine("            Select Empresa_ctrc, CodPes_ctrc, Obra_ctrc, NumVend_ctrc, SUM(ValComissao_ctrc) As ValComissao_ctrc,DataPgto_ctrc,  DataPrevPgto_ctrc, ")
            ' Obs_ctrc is grouped through isnull(…, ''), so a NULL note and an empty note fall in
            ' the same group.
            query.AppendLine("            CodCargo_ctrc, isnull(Obs_ctrc, '') Obs_ctrc, TipoLanc_ctrc, SUM(ValAcrescimo_ctrc) AS ValAcrescimo_ctrc, SUM(ValDesconto_ctrc) AS ValDesconto_ctrc ")
            query.AppendLine("            FROM( ")
            query.AppendLine("                    SELECT ControleComissao.ValComissao_ctrc, ControleComissao.ValAcrescimo_ctrc, ControleComissao.ValDesconto_ctrc, ")
            query.AppendLine("                    ControleComissao.Empresa_ctrc, ControleComissao.CodPes_ctrc, ControleComissao.Obra_ctrc, ")
            ' A commission with a link to an advance has its payment date replaced by NULL before
            ' grouping, so it is grouped and shown as unpaid, whatever DataPgto_ctrc holds.
            query.AppendLine("                    ControleComissao.NumVend_ctrc, CASE WHEN VinculoAdiantamentoComissao.NumAdc_vac Is Not NULL THEN NULL ELSE ControleComissao.DataPgto_ctrc END as DataPgto_ctrc, ControleComissao.DataPrevPgto_ctrc, ControleComissao.CodCargo_ctrc, ")
            query.AppendLine("                    ControleComissao.Obs_ctrc, ControleComissao.TipoLanc_ctrc FROM ControleComissao ")
            query.AppendLine("                    LEFT JOIN VinculoAdiantamentoComissao  ")
            query.AppendLine("                        ON  ControleComissao.Empresa_ctrc = VinculoAdiantamentoComissao.EmpresaCrtc_vac  ")
            query.AppendLine("		                AND ControleComissao.CodPes_ctrc = VinculoAdiantamentoComissao.CodPesCrtc_vac  ")
            query.AppendLine("		                AND ControleComissao.Obra_ctrc = VinculoAdiantamentoComissao.ObraCrtc_vac ")
            query.AppendLine("		                AND ControleComissao.NumVend_ctrc = VinculoAdiantamentoComissao.NumVendCrtc_vac ")
            query.AppendLine("		                AND ControleComissao.NumComissao_ctrc = VinculoAdiantamentoComissao.NumComissaoCtrc_vac ")
            ' Only status codes 0, 1, 2 and 4 are read, and @CodPessoa must already exist when
            ' this text runs.
            query.AppendLine("                        WHERE  CodPes_ctrc = @CodPessoa And (Status_ctrc IN (0, 1, 2, 4)) )  AS comissaoagrupada")
            query.AppendLine("                       GROUP BY Empresa_ctrc, CodPes_ctrc, Obra_ctrc, NumVend_ctrc, DataPgto_ctrc, DataPrevPgto_ctrc, CodCargo_ctrc, isnull(Obs_ctrc, ''), TipoLanc_ctrc ")
            query.AppendLine("    ) As controleComissao ")
            query.AppendLine("    INNER JOIN Pessoas ")
            query.AppendLine("        On  ControleComissao.CodPes_ctrc = Pessoas.cod_pes ")
            ' Sales come from both Vendas and VendasRecebidas. The LEFT JOIN keeps commissions
            ' that match neither, with NULL client code and name.
            query.AppendLine("    LEFT JOIN ( ")
            query.AppendLine("        Select Cliente_Ven, Empresa_Ven, Obra_Ven, Num_Ven ")
            query.AppendLine("        FROM   Vendas ")
            query.AppendLine("        UNION ")
            query.AppendLine("        Select Cliente_VRec As Cliente_Ven, Empresa_VRec As Empresa_Ven, Obra_VRec As Obra_Ven, Num_VRec As Num_Ven ")
            query.AppendLine("        FROM   VendasRecebidas ")
            query.AppendLine("        ) As Vendas")
            query.AppendLine("        On  Vendas.Num_Ven = ControleComissao.NumVend_ctrc ")
            query.AppendLine("        And Vendas.Obra_Ven = ControleComissao.Obra_ctrc ")
            query.AppendLine("        And Vendas.Empresa_ven = ControleComissao.Empresa_ctrc ")
            query.AppendLine("    LEFT JOIN Pessoas As Cliente ")
            query.AppendLine("         On  Cliente.cod_pes = Vendas.Cliente_Ven")
            ' Pessoas, Empresas and Obras are INNER joins, so a commission whose person, company
            ' or work row is missing is left out entirely.
            query.AppendLine("    INNER JOIN Empresas     ")
            query.AppendLine("         On Empresas.Codigo_emp = ControleComissao.Empresa_ctrc ")
            query.AppendLine("    INNER JOIN Obras     ")
            query.AppendLine("         On Obras.Empresa_obr = ControleComissao.Empresa_ctrc ")
            query.AppendLine("         And Obras.cod_obr = ControleComissao.Obra_ctrc ")
            query.AppendLine("    WHERE  CodPes_ctrc = @CodPessoa ")

            ' Picks one of three filter shapes by which dates are given. With neither date no date
            ' condition is added. A Nothing saldo acts as False in these If tests.
            If Not IsNothing(dataInicio) AndAlso
               Not IsNothing(dataFim) Then
                If saldo Then
                    ' In saldo mode with both dates only dataInicio is used: rows due strictly
                    ' before it, or with no due date, are kept, and dataFim has no effect.
                    query.AppendLine(String.Format("    And (ControleComissao.DataPrevPgto_ctrc < {0} Or ControleComissao.DataPrevPgto_ctrc Is NULL) ", FormatarDataBD(dataInicio.Value, False)))
                Else
                    ' BETWEEN includes both ends. The single-date branches below use strict > and
                    ' <. With dataInicio on day 10 and dataFim on day 20, a row due on day 20 is
                    ' kept, but with only dataFim on day 20 it is dropped.
                    query.AppendLine(String.Format("    And (ControleComissao.DataPrevPgto_ctrc BETWEEN {0} And {1}) ", FormatarDataBD(dataInicio.Value, False), FormatarDataBD(dataFim.Value, False)))
                End If
            ElseIf Not IsNothing(dataInicio) Then
                If saldo Then
                    query.AppendLine(String.Format("    And ( ControleComissao.DataPrevPgto_ctrc < {0} Or ControleComissao.DataPrevPgto_ctrc Is NULL) ", FormatarDataBD(dataInicio.Value, False)))
                Else
                    query.AppendLine(String.Format("    And ( ControleComissao.DataPrevPgto_ctrc > {0} ) ", FormatarDataBD(dataInicio.Value, False)))
                End If
            ElseIf Not IsNothing(dataFim) Then
                If saldo Then
                    query.AppendLine(String.Format("    And ( ControleComissao.DataPrevPgto_ctrc < {0} Or ControleComissao.DataPrevPgto_ctrc Is NULL) ", FormatarDataBD(dataFim.Value, False)))
                Else
                    query.AppendLine(String.Format("    And ( ControleComissao.DataPrevPgto_ctrc < {0} ) ", FormatarDataBD(dataFim.Value, False)))
                End If
            End If

            ' Closes the derived table opened by the outer FROM, so the filters above apply inside
            ' it, before the outer select.
            query.AppendLine(") As ControleComissao ")

            sql = query.ToString

        Catch ex As Exception
            ' The bare Throw rethrows the same exception with its stack unchanged.
            Throw
        Finally

        End Try
        Return sql
    End Function

	''' <summary>
	''' Returns, without running it, a query for one broker's advance deductions: one DÉBITO row per
	''' link between an advance and a commission. Its date filters and saldo rules match
	''' ConsultarComissoesCoretor but test the due date of the linked commission.
	''' </summary>
	Private Function ConsultarAbatimentosCorretor(dataInicio As Date?, dataFim As Date?, Optional saldo As Boolean? = False) As String

		Dim sql As String
		Dim query As New Text.StringBuilder
		Try
			query.AppendLine("Select VinculoAdiantamento.Codigo, VinculoAdiantamento.Nome, VinculoAdiantamento.Tipo, VinculoAdiantamento.Origem, VinculoAdiantamento.Valor, ")
			query.AppendLine("    VinculoAdiantamento.Saldo, VinculoAdiantamento.DataPrevista, VinculoAdiantamento.DataPagamento, VinculoAdiantamento.Identificador, ")
			query.AppendLine("    VinculoAdiantamento.CodigoCliente, VinculoAdiantamento.MotivoCancelamento, VinculoAdiantamento.Empresa, VinculoAdiantamento.Obra, ")
			query.AppendLine("    VinculoAdiantamento.Venda, VinculoAdiantamento.TipoLancamento, VinculoAdiantamento.NomeCliente, VinculoAdiantamento.DescricaoEmpresa, VinculoAdiantamento.DescricaoObra ")
			query.AppendLine("FROM ( ")
			' Company, person, work and sale come from the link's own key columns, and Valor is
			' the amount the link takes from the advance, not the commission value.
			query.AppendLine("    Select NumAdc_vac, EmpresaCrtc_vac As Empresa, CodPesCrtc_vac As Codigo, ObraCrtc_vac As Obra, NumVendCrtc_vac As Venda, ")
			' DataPrevista is the linked commission's expected date, while DataPagamento is the
			' link's registration date, DataCad_vac.
			query.AppendLine("        NumComissaoCtrc_vac, ValorVinculado_vac As Valor, Pessoas.nome_pes As Nome, ControleComissao.DataPrevPgto_ctrc As DataPrevista, ")
			query.AppendLine("        VinculoAdiantamentoComissao.DataCad_vac As DataPagamento, 'DÉBITO' AS Tipo, 'ADIANTAMENTO' AS Origem, ")
			query.AppendLine("        0.0 AS Saldo, Vendas.Cliente_Ven AS CodigoCliente, Cliente.nome_pes AS NomeCliente, NULL AS MotivoCancelamento, ")
			' TipoLancamento is the constant 2 and MotivoCancelamento is NULL on every row, so
			' these columns have values when the results are set side by side with commission
			' rows.
			query.AppendLine("        2 AS TipoLancamento, Empresas.Desc_emp AS DescricaoEmpresa, Obras.descr_obr AS DescricaoObra, Identificador = STUFF(( ")
			query.AppendLine("        SELECT ' | ' + Identificador_unid FROM UnidadePer AS UP ")
			query.AppendLine("        INNER JOIN ( ")
			query.AppendLine("            SELECT Empresa_itv, NumVend_Itv, Obra_Itv, Produto_Itv, CodPerson_Itv ")
			query.AppendLine("            FROM ItensVenda  ")
			query.AppendLine("            UNION ")
			query.AppendLine("            SELECT Empresa_itr, NumVend_Itr, Obra_Itr, Produto_Itr, CodPerson_Itr ")
			query.AppendLine("            FROM ItensRecebidas ")
			query.AppendLine("        ) AS IV ")
			query.AppendLine("        ON  IV.Empresa_itv = UP.Empresa_unid ")
			query.AppendLine("        AND IV.Produto_Itv = UP.Prod_unid ")
			query.AppendLine("        AND IV.CodPerson_Itv = UP.NumPer_unid ")
			query.AppendLine("        WHERE  IV.Empresa_itv = Vendas.empresa_ven ")
			query.AppendLine("        AND IV.NumVend_Itv = Vendas.Num_Ven ")
			query.AppendLine("        AND IV.Obra_Itv = Vendas.obra_ven  ")
			query.AppendLine("        FOR XML PATH('')), 2, 1, '') ")
			query.AppendLine("    FROM   VinculoAdiantamentoComissao ")
			' The link is joined to its commission on all five key columns, so each link finds at
			' most one ControleComissao row and the due-date filters can use it.
			query.AppendLine("    INNER JOIN ControleComissao ")
			query.AppendLine("        ON  ControleComissao.Empresa_ctrc = VinculoAdiantamentoComissao.EmpresaCrtc_vac")
			query.AppendLine("        AND ControleComissao.CodPes_ctrc = VinculoAdiantamentoComissao.CodPesCrtc_vac ")
			query.AppendLine("        AND ControleComissao.Obra_ctrc = VinculoAdiantamentoComissao.ObraCrtc_vac ")
			query.AppendLine("        AND ControleComissao.NumVend_ctrc = VinculoAdiantamentoComissao.NumVendCrtc_vac ")
			query.AppendLine("        AND ControleComissao.NumComissao_ctrc = VinculoAdiantamentoComissao.NumComissaoCtrc_vac ")
			' The INNER JOIN to AdiantamentoComissao leaves out links whose advance number has no
			' matching advance row.
			query.AppendLine("    INNER JOIN AdiantamentoComissao ")
			query.AppendLine("        ON  VinculoAdiantamentoComissao.NumAdc_vac = AdiantamentoComissao.Num_adc ")
			query.AppendLine("    INNER JOIN Pessoas ")
			query.AppendLine("        ON  Pessoas.cod_pes = VinculoAdiantamentoComissao.CodPesCrtc_vac ")
			query.AppendLine("    LEFT JOIN ( ")
			query.AppendLine("        SELECT Cliente_Ven, Empresa_Ven, Obra_Ven, Num_Ven ")
			query.AppendLine("        FROM   Vendas ")
			query.AppendLine("        UNION ")
			query.AppendLine("        SELECT Cliente_VRec AS Cliente_Ven, Empresa_VRec AS Empresa_Ven, Obra_VRec AS Obra_Ven, Num_VRec AS Num_Ven ")
			query.AppendLine("        FROM   VendasRecebidas ")
			query.AppendLine("    ) AS Vendas ")
			query.AppendLine("        ON  Vendas.Num_Ven = ControleComissao.NumVend_ctrc ")
			query.AppendLine("        AND Vendas.Obra_Ven = ControleComissao.Obra_ctrc ")
			query.AppendLine("        AND Vendas.Empresa_ven = ControleComissao.Empresa_ctrc ")
			query.AppendLine("    LEFT JOIN Pessoas AS Cliente ")
			query.AppendLine("        ON  Cliente.cod_pes = Vendas.Cliente_Ven ")
			query.AppendLine("    INNER JOIN Empresas      ")
			query.AppendLine("         ON Empresas.Codigo_emp = VinculoAdiantamentoComissao.EmpresaCrtc_vac  ")
			query.AppendLine("    INNER JOIN Obras      ")
			query.AppendLine("         ON Obras.cod_obr = VinculoAdiantamentoComissao.ObraCrtc_vac ")
			query.AppendLine("         AND Obras.Empresa_obr = VinculoAdiantamentoComissao.EmpresaCrtc_vac ")
			' The broker is matched on the link's CodPesCrtc_vac, and @CodPessoa must be declared
			' by whoever runs this text.
			query.AppendLine("    WHERE  CodPesCrtc_vac = @CodPessoa ")

			' Same branch rules as the commission query. In saldo mode with both dates only
			' dataInicio applies, a full range is inclusive, and a single bound is strict.
			If Not IsNothing(dataInicio) AndAlso
				Not IsNothing(dataFim) Then
				If saldo Then
					query.AppendLine(String.Format("   AND (  ControleComissao.DataPrevPgto_ctrc < {0} OR  ControleComissao.DataPrevPgto_ctrc IS NULL) ", FormatarDataBD(dataInicio.Value, False)))
				Else
					query.AppendLine(String.Format("    AND (  ControleComissao.DataPrevPgto_ctrc BETWEEN {0} AND {1} ) ", FormatarDataBD(dataInicio.Value, False), FormatarDataBD(dataFim.Value, False)))
				End If
			ElseIf Not IsNothing(dataInicio) Then
				If saldo Then
					query.AppendLine(String.Format("    AND (  ControleComissao.DataPrevPgto_ctrc < {0} OR  ControleComissao.DataPrevPgto_ctrc IS NULL) ", FormatarDataBD(dataInicio.Value, False)))
				Else
					query.AppendLine(String.Format("    AND (  ControleComissao.DataPrevPgto_ctrc > {0} ) ", FormatarDataBD(dataInicio.Value, False)))
				End If
			ElseIf Not IsNothing(dataFim) Then
				If saldo Then
					query.AppendLine(String.Format("    AND (  ControleComissao.DataPrevPgto_ctrc < {0} OR  ControleComissao.DataPrevPgto_ctrc IS NULL) ", FormatarDataBD(dataFim.Value, False)))
				Else
					query.AppendLine(String.Format("    AND (  ControleComissao.DataPrevPgto_ctrc < {0} ) ", FormatarDataBD(dataFim.Value, False)))
				End If
			End If

			' Closes the derived table, whose alias VinculoAdiantamento is what the outer column
			' list refers to.
			query.AppendLine(") AS VinculoAdiantamento")

			sql = query.ToString

		Catch ex As Exception
			Throw
		Finally

		End Try
		Return sql
	End Function

	''' <summary>
	''' Lists the company and work pairs linked to a user in ObrUsr, with company and work
	''' descriptions and work start and end dates, as a Recordset loaded through an Obras instance.
	''' </summary>
	Public Function ConsultarEmpresaObraPorUsuario(strUsr As String) As UAUADODB.Recordset

		Dim query As String
		Dim oObras As Obras
		Try

			' The user name is written into the SQL with each single quote doubled, so a name such
			' as O'Neil stays one string literal. Only works with status_obr below 1 or equal to 3
			' are listed.
			query =
			"SELECT ObrUsr.usr_uo, Obras.Empresa_obr, Empresas.Desc_emp, " & vbCrLf & _
			"	Obras.Cod_obr, Obras.Descr_obr, Obras.Dtini_obr, Obras.Dtfim_obr " & vbCrLf & _
			"FROM ObrUsr " & vbCrLf & _
			"INNER JOIN Obras " & vbCrLf & _
			"	ON ObrUsr.obr_uo = Obras.cod_obr " & vbCrLf & _
			"	AND ObrUsr.Emp_uo = Obras.Empresa_obr " & vbCrLf & _
			"INNER JOIN Empresas " & vbCrLf & _
			"	ON Empresas.Codigo_emp = Obras.Empresa_obr " & vbCrLf & _
			"WHERE ObrUsr.usr_uo = '" & Replace(strUsr, "'", "''") & "'" & vbCrLf & _
			"	AND (Obras.status_obr < 1" & vbCrLf & _
			"	OR Obras.status_obr = 3)"

			oObras = New Obras

			Return oObras.LoadSqlRecordset(query)

		Catch ex As Exception
			Throw ex
		Finally

		End Try
	End Function

	Public Function ConsultarAdiantamentosEAbatimentosCorretor(codigoCorretor As Integer) As UAUADODB.Recordset

		Dim query As New Text.StringBuilder
		Dim adiantamento As New AdiantamentoComissao

		Try

            'Atribuição do parâmetro para montagem da query de consulta.
            query.Append(String.Format("DECLARE @CodPessoa INT; SET @CodPessoa = {0};", codigoCorretor))

			' The DECLARE above is added with Append, not AppendLine, so this SELECT follows on
			' the same line, separated only by the semicolon. Because codigoCorretor is an
			' Integer, the formatted value holds only digits and an optional minus sign.
			query.AppendLine("SELECT * FROM ( ")
			' Header rows: one per advance with NumAbatimento NULL, and ValorAbatido as the sum of
			' its links. COALESCE makes an advance with no links show 0 instead of NULL.
			query.AppendLine("    SELECT Num_adc AS NumAdiantamento, NULL AS NumAbatimento, Valor_adc AS ValorAdiantado, ")
			query.AppendLine("        SUM(COALESCE(VinculoAdiantamentoComissao.ValorVinculado_vac, 0)) AS ValorAbatido,")
			query.AppendLine("        0.0 AS Saldo, AdiantamentoComissao.Data_adc AS DataAdiantamento, ")
			' Status is 1 when the advance's remaining value ValorRes_adc is exactly 0 and 0
			' otherwise. The GROUP BY repeats the same CASE so the column can be selected.
			query.AppendLine("        CASE WHEN AdiantamentoComissao.ValorRes_adc = 0 THEN 1 ELSE 0 END AS Status ")
			query.AppendLine("    FROM   AdiantamentoComissao ")
			query.AppendLine("    LEFT JOIN VinculoAdiantamentoComissao ")
			query.AppendLine("        ON  AdiantamentoComissao.Num_adc = VinculoAdiantamentoComissao.NumAdc_vac ")
			query.AppendLine("        AND AdiantamentoComissao.CodPes_adc = VinculoAdiantamentoComissao.CodPesCrtc_vac ")
			query.AppendLine("     WHERE  CodPes_adc = @CodPessoa ")
			query.AppendLine("    GROUP BY AdiantamentoComissao.Num_adc, AdiantamentoComissao.Valor_adc, AdiantamentoComissao.Data_adc, ")
			query.AppendLine("        CASE WHEN AdiantamentoComissao.ValorRes_adc = 0 THEN 1 ELSE 0 END ")
			query.AppendLine("    UNION ALL ")
			' Link rows: one per link of this broker, carrying the advance's total value, the
			' linked amount and the link's registration date, with Status always 1.
			query.AppendLine("    SELECT VinculoAdiantamentoComissao.NumAdc_vac AS NumAdiantamento, ")
			' Numbers each advance's links 1, 2, 3 and so on. The window is ordered by the
			' partition column itself, so the query does not fix which link gets which number.
			query.AppendLine("        ROW_NUMBER() OVER( PARTITION BY VinculoAdiantamentoComissao.NumAdc_vac ORDER BY VinculoAdiantamentoComissao.NumAdc_vac ) AS NumAbatimento, ")
			query.AppendLine("        AdiantamentoComissao.Valor_adc AS ValorAdiantado, VinculoAdiantamentoComissao.ValorVinculado_vac AS ValorAbatido, ")
			query.AppendLine("        0.0  AS Saldo, VinculoAdiantamentoComissao.DataCad_vac AS DataAdiantamento, 1 AS STATUS  ")
			query.AppendLine("    FROM   VinculoAdiantamentoComissao ")
			query.AppendLine("    INNER JOIN AdiantamentoComissao ")
			query.AppendLine("        ON  VinculoAdiantamentoComissao.NumAdc_vac = AdiantamentoComissao.Num_adc ")
			query.AppendLine("    WHERE  CodPesCrtc_vac = @CodPessoa")
			query.AppendLine(") AS AdiantamentosVinculos ")
			' Sorting by advance and then NumAbatimento puts each header first, because SQL Server
			' sorts NULL before numbers in ascending order. An advance of 500 with links of 200
			' and 100 gives a header with ValorAbatido 300, then rows 1 and 2 with 200 and 100.
			query.AppendLine("ORDER BY AdiantamentosVinculos.NumAdiantamento, AdiantamentosVinculos.NumAbatimento, AdiantamentosVinculos.DataAdiantamento, ")
			query.AppendLine("    AdiantamentosVinculos.[STATUS] ")

            'Chamada do comando para retornar os dados do(s) adiantamento(s) e abatimento(s).
			Return adiantamento.LoadSqlRecordset(query.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

		Catch ex As Exception
			Throw
		Finally
			' Finally runs after the return value has been produced, so clearing the reference
			' does not affect the Recordset returned.
			adiantamento = Nothing
		End Try

	End Function

	''' <summary>
	''' Returns date, net value and status of commissions for the company and work pairs in
	''' empresaObra, filtered by payment date and sale date, as a Recordset from a ControleComissao
	''' instance. Commissions with status 3 are left out.
	''' </summary>
	Public Function ConsultarComissoesALiberar(empresaObra As String, dataInicioPgo As Date?, dataFimPgo As Date?, dataInicioVen As Date?, dataFimVen As Date?) As UAUADODB.Recordset

		Dim query As New Text.StringBuilder
		Dim comissao As New ControleComissao

		Try

			' The Data column follows the filters: payment date if either payment bound is given,
			' else sale date if either sale bound is given, else expected payment date. When both
			' kinds of bounds are given, Data shows the payment date while both filters still
			' apply.
			query.AppendLine("Select")

			'Filtro para a Data de Previsão do Recebimento.
			If (Not IsNothing(dataInicioPgo) Or Not IsNothing(dataFimPgo)) Then
				query.AppendLine("            cc.DataPgto_ctrc AS Data,")
			ElseIf (Not IsNothing(dataInicioVen) Or Not IsNothing(dataFimVen)) Then
				query.AppendLine("            Vendas.Data_Ven AS Data,")
			Else
				query.AppendLine("            cc.DataPrevPgto_ctrc AS Data,")
			End If

			' Same net value as the statement query, for example 1000 + 50 - 20 = 1030.00, but per
			' row without grouping.
			query.AppendLine("            CAST((ValComissao_ctrc + ValAcrescimo_ctrc - ValDesconto_ctrc) As NUMERIC(18, 2)) AS Valor,")
			query.AppendLine("            cc.Status_ctrc")
			query.AppendLine("From dbo.ControleComissao cc")
			query.AppendLine("        Left Join")
			query.AppendLine("(")
			query.AppendLine("    Select Cliente_Ven, ")
			query.AppendLine("    Empresa_Ven,")
			query.AppendLine("    Obra_Ven,")
			query.AppendLine("    Num_Ven,")
			query.AppendLine("    Data_Ven,")
			query.AppendLine("    Status_Ven AS StatusVenda")
			query.AppendLine("    From Vendas")
			query.AppendLine("    UNION")
			query.AppendLine("    Select Cliente_VRec As Cliente_Ven,")
			query.AppendLine("                Empresa_VRec AS Empresa_Ven,")
			query.AppendLine("                Obra_VRec As Obra_Ven,")
			query.AppendLine("                Num_VRec AS Num_Ven,")
			query.AppendLine("                Data_VRec As Data_Ven,")
			query.AppendLine("                Status_VRec AS StatusVenda")
			query.AppendLine("    From VendasRecebidas")
			' Sales are LEFT joined from Vendas and VendasRecebidas merged by UNION, so a
			' commission with no matching sale keeps a NULL sale date.
			query.AppendLine(") AS Vendas ON Vendas.Num_Ven = cc.NumVend_ctrc")
			query.AppendLine("               And Vendas.Obra_Ven = cc.Obra_ctrc")
			query.AppendLine("               And Vendas.Empresa_ven = cc.Empresa_ctrc")
			query.AppendLine("    Left Join Pessoas Cliente ON Cliente.cod_pes = Vendas.Cliente_Ven")
			' empresaObra goes to Fn_ListEmpObr with single quotes doubled and ',' as the second
			' argument. The INNER JOIN keeps only commissions whose company and work match a row
			' it returns.
			query.AppendLine(String.Format("    INNER Join Fn_ListEmpObr('{0}', ',')", Replace(empresaObra, "'", "''")))
			query.AppendLine("                                        ON Empresa = cc.Empresa_ctrc")
			query.AppendLine("                                           And Obra = cc.Obra_ctrc")
			query.AppendLine("WHERE cc.Status_ctrc <> 3")

			'Filtro para a Data de Previsão do Recebimento.
			If Not IsNothing(dataInicioPgo) AndAlso
				Not IsNothing(dataFimPgo) Then
				' Payment-date filter: both bounds give an inclusive BETWEEN, and a single bound
				' is strict, so a commission paid exactly on dataInicioPgo is dropped when only
				' that bound is given.
				query.AppendLine(String.Format("    AND (DataPgto_ctrc BETWEEN {0} AND {1} ) ", FormatarDataBD(dataInicioPgo.Value, False), FormatarDataBD(dataFimPgo.Value, False)))
			ElseIf Not IsNothing(dataInicioPgo) Then
				query.AppendLine(String.Format("    AND (DataPgto_ctrc > {0} ) ", FormatarDataBD(dataInicioPgo.Value, False)))
			ElseIf Not IsNothing(dataFimPgo) Then
				query.AppendLine(String.Format("    AND (DataPgto_ctrc < {0} ) ", FormatarDataBD(dataFimPgo.Value, False)))
			End If

			'Filtro para a Data do Recebimento.
			If Not IsNothing(dataInicioVen) AndAlso
			   Not IsNothing(dataFimVen) Then
				' Sale-date filter, applied on top of any payment-date filter. Commissions with no
				' matching sale have a NULL Data_Ven, so any sale-date bound removes them.
				query.AppendLine(String.Format("    AND (Vendas.Data_Ven BETWEEN {0} AND {1} ) ", FormatarDataBD(dataInicioVen.Value, False), FormatarDataBD(dataFimVen.Value, False)))
			ElseIf Not IsNothing(dataInicioVen) Then
				query.AppendLine(String.Format("    AND (Vendas.Data_Ven > {0} ) ", FormatarDataBD(dataInicioVen.Value, False)))
			ElseIf Not IsNothing(dataFimVen) Then
				query.AppendLine(String.Format("    AND (Vendas.Data_Ven < {0} ) ", FormatarDataBD(dataFimVen.Value, False)))
			End If

			' The SQL is run as plain text with no parameters.
			Return comissao.LoadSqlRecordset(query.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)


		Catch ex As Exception
			Throw
		Finally

		End Try
	End Function

End Class
