' Builds and runs SQL for one empresa and obra to rebuild SiSaida rows, select SiPend rows for
' regeneration, read InsumoMesDesc percentages and check financial transactions.
' CriaSiSaidaMesesSIsItemEstoque runs the query from QueryInconsistenciasSaidaSiSaida for each
' insumo and process. It then calls CalculaSiSaida for every month returned. CalculaSiSaida queues
' a DELETE, reads vwSaidaSI through ConsultarAplicacaoPorSI and queues one INSERT per view row
' from MontarInsertSiSaida, then executes the batch. VerificaTransacaoFinanceira reads the
' _compinsTransacaoFinanceira and _fechamentosMeses lists when they are set and queries the
' database otherwise. Every text value placed inside a quoted SQL literal passes through
' EscaparTextoSql.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras.MobileIntegration.Utilitarios
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerSi

	''' <summary>
	''' Selects SiPend rows of the obra whose insumo has Tipo_ins &lt;&gt; 1 and G1G2_ins = 2, and
	''' that either have no CompIns match (Empresa_cins is NULL after the LEFT JOIN) or differ from
	''' it in CoefPL or PrecoPL after rounding to 6 decimals. For example, 1.0000004 against
	''' 1.0000001 both round to 1.000000, so that row is not picked.
	''' </summary>
	Public Function ValidarSIAtualizada(empresa As Int32, obra As String, usuarioLog As String, moedaAtiva As String) As ResultadoExecucao
		Try
			Dim sql As String = $"SELECT Empresa_si, Obra_si, Ins_si, Comp_si, Item_si, Qdade_si, Preco_si,
	                    PlMes_si, Contrato_si, Prod_si, Porc_si, PorcDesembolso_si,
	                    CoefPL_si, PrecoPL_si
                    FROM SiPend WITH(NOLOCK)
                    INNER JOIN Insumos WITH(NOLOCK) ON Empresa_si = Empresa_ins AND Obra_si = Obra_ins AND Ins_si = Cod_ins
	                    LEFT JOIN CompIns WITH(NOLOCK)
	                    ON SiPend.Empresa_si = CompIns.Empresa_cins
	                    AND SiPend.Obra_si = CompIns.Obra_cins
	                    AND SiPend.Item_si = CompIns.Item_cins
	                    AND SiPend.PlMes_si = CompIns.Mes_cins
	                    AND SiPend.Comp_si = CompIns.Comp_cins
	                    AND SiPend.Prod_si = CompIns.Prod_cins
	                    AND SiPend.Contrato_si = CompIns.Contrato_cins
	                    AND SiPend.Ins_si = CompIns.Ins_cins
                    WHERE (Empresa_cins IS NULL OR ROUND(CoefPL_si, 6) <> ROUND(coef_cins, 6) OR ROUND(PrecoPL_si, 6) <> ROUND(Preco_cins, 6))
                        AND Empresa_si = {empresa} AND Obra_si = '{EscaparTextoSql(obra)}' AND Tipo_ins <> 1 AND G1G2_ins = 2"

			Dim siPendentes As New SiPend
			siPendentes.LoadFromSqlRepository(sql, Nothing)

			Dim projecaoSI As New ProjecaoSI
			' The number of pending rows picks the path: 99 rows are copied one by one into
			' listaSIGerar for GerarSILista, while 100 or more set only empresa and obra and call
			' GerarSI, so the loaded rows are not passed on in that branch.
			If siPendentes.RowCount < 100 Then
				Do While Not siPendentes.DefaultView.EOF
					projecaoSI.listaSIGerar.Add(siPendentes.GetInfoData())
					' Advancing DefaultView is what ends the loop; without MoveNext the EOF test
					' never turns true.
					siPendentes.DefaultView.MoveNext()
				Loop
				Return projecaoSI.GerarSILista(usuarioLog, moedaAtiva)
			Else
				projecaoSI.empresa = empresa
				projecaoSI.obra = obra
				Return projecaoSI.GerarSI(usuarioLog, moedaAtiva, False, True, False, False)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Rebuilds the SiSaida rows of one process, insumo, obra and month from vwSaidaSI. mes goes
	''' through CDate and is written as MM/dd/yyyy, so a text CDate cannot parse throws before any
	''' command is executed.
	''' </summary>
	Public Sub CalculaSiSaida(empresa As Integer, obra As String, mes As String, processo As Integer, insumoProc As String)
		Try
			Dim sqlCommands As New ComandosSQLNoQuery
			' The DELETE is only queued here, ahead of the inserts, so the old rows for this exact
			' key are removed before the new ones are written in the same batch.
			sqlCommands.AdicionarComando($"DELETE
                                          FROM SiSaida
                                         WHERE NumProc_sisai = {processo}
                                           AND InsumoProc_sisai = '{EscaparTextoSql(insumoProc)}'
                                           AND Empresa_sisai = {empresa}
                                           AND Obra_sisai = '{EscaparTextoSql(Obra)}'
                                           AND PlMes_sisai = '{Format(CDate(mes), "MM/dd/yyyy")}' ")

			' The view is read before the batch runs, so its rows come from the data as it stands
			' before the DELETE.
			Dim rsAplicacoes As Recordset = ConsultarAplicacaoPorSI(Empresa:=empresa, Obra:=Obra, processo:=processo, insumoProc:=insumoProc, mes:=Mes)

			Do While Not rsAplicacoes.EOF
				' Each view row becomes one INSERT string; the numeric fields pass through Dec
				' before reaching MontarInsertSiSaida.
				sqlCommands.AdicionarComando(MontarInsertSiSaida(Empresa_sisai:=empresa, Obra_sisai:=Obra, NumSai_sisai:=rsAplicacoes.Fields("NumSai_saisi").Value, NumProc_sisai:=rsAplicacoes.Fields("NumProc_saisi").Value,
					PLMes_sisai:=rsAplicacoes.Fields("PlMes_saisi").Value, InsumoProc_sisai:=rsAplicacoes.Fields("Ins_saisi").Value, Item_sisai:=rsAplicacoes.Fields("Item_saisi").Value, Prod_sisai:=rsAplicacoes.Fields("Prod_saisi").Value,
					Contrato_sisai:=rsAplicacoes.Fields("Contrato_saisi").Value, Comp_sisai:=rsAplicacoes.Fields("Comp_saisi").Value, InsumoPL_sisai:=rsAplicacoes.Fields("InsumoPL_saisi").Value, QtdeSaida_sisai:=Dec(rsAplicacoes.Fields("QtdeSaida_saisi").Value),
					QtdeSaida_sisaiSemConv:=Dec(rsAplicacoes.Fields("QtdeSaida_saisiSemConv").Value), VerbaSaida_sisai:=Dec(rsAplicacoes.Fields("VerbaSaida_saisi").Value), Preco_sisai:=Dec(rsAplicacoes.Fields("Preco_saisi").Value), G1G2:=rsAplicacoes.Fields("G1G2_saisi").Value))

				rsAplicacoes.MoveNext()
			Loop

			' The batch runs once, after the loop; when the view returns no rows, only the DELETE
			' is executed, leaving the key with no SiSaida rows.
			sqlCommands.ExecutarComandos("SiSaida", True, Nothing)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Always returns Sucesso = True when no exception occurs; errors from the queries or from
	''' CalculaSiSaida are rethrown. An empty insumos list returns at once without touching the
	''' database.
	''' </summary>
	Public Function CriaSiSaidaMesesSIsItemEstoque(empresa As Int32, obra As String, insumos As List(Of DadosEstoqueRequisicao)) As ResultadoExecucao
		Try
			Dim resultadoVALIDACAO As New ResultadoExecucao() With {.Sucesso = True}

			Dim gerenciadorEstoque As New GerEstoque
			Dim daoEstoque As New FEstoque
			Dim saidasProcessosInconsistencia As List(Of SaidaProcessoDTO)
			Dim queryInconsistenciasSaidaBaseadoSiSaida As String

			For Each insumo As DadosEstoqueRequisicao In insumos
				queryInconsistenciasSaidaBaseadoSiSaida = QueryInconsistenciasSaidaSiSaida(empresa, obra, insumo.Insumo, insumo.NumProc)
				saidasProcessosInconsistencia = daoEstoque.ToList(Of SaidaProcessoDTO)(queryInconsistenciasSaidaBaseadoSiSaida)

				If saidasProcessosInconsistencia.Count > 0 Then
					' Each inconsistent month gets its own CalculaSiSaida call and so its own
					' command batch, executed one after another.
					saidasProcessosInconsistencia.ForEach(Sub(saidaInc)
															  CalculaSiSaida(empresa, obra, saidaInc.MesPL, saidaInc.Processo, saidaInc.Insumo)
														  End Sub)
				End If
			Next insumo

			Return resultadoVALIDACAO
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' The inner query totals Saida quantity and value per exit number and MesPL_ireq, for
	''' stock-controlled exits (ControlaEst_sai = 1) with Status_ireq = 0, beside the SiSaida
	''' quantity total for the same key. The outer filter keeps groups with value above 0.01 whose
	''' quantity is more than 0.02 away from the SiSaida total, or that have no SiSaida total. For
	''' example, 10.0000 against 9.9900 is kept out, 10.0000 against 9.9500 is returned, and a
	''' missing total becomes 0 and is returned. The last GROUP BY leaves one row per month.
	''' </summary>
	Private Shared Function QueryInconsistenciasSaidaSiSaida(empresa As Integer, obra As String, insumo As String, processo As Integer) As String
		Dim sql = $"
                        SELECT Empresa_sai, Obra_sai, NumProc_sai, Ins_sai, MesPL_ireq
                        FROM   (
                                   SELECT Empresa_sai, Obra_sai, NumSai_sai, NumProc_sai, Ins_sai, MesPL_ireq, 
                                          SUM(Qtde_sai)  AS Qtde_sai, ROUND(SUM(Qtde_sai * ValPrecoUnit_sai), 2) AS TotalSaida, TotalSiSai
                                   FROM   Saida
                                          INNER JOIN ItensRequisicoes
                                               ON  Empresa_sai = Empresa_ireq
                                               AND NumRequisicao_Sai = NumRequisicao_ireq
                                               AND Ins_sai = Ins_ireq
                                               AND NumSai_sai = NumEst_ireq
                                               AND NumProc_sai = NumProc_ireq
                                          LEFT JOIN (
                                                   SELECT Empresa_sisai, Obra_sisai, PLMes_sisai, InsumoProc_sisai,
                                                          NumSai_sisai, NumProc_sisai, SUM(QtdeSaida_sisai) AS TotalSiSai
                                                   FROM   SiSaida
                                                   WHERE  Empresa_sisai = {empresa}
                                                          AND Obra_sisai = '{EscaparTextoSql(obra)}'
                                                          AND InsumoProc_sisai = '{EscaparTextoSql(insumo)}'
                                                          AND NumProc_sisai = {processo}
                                                   GROUP BY
                                                          Empresa_sisai, Obra_sisai, PLMes_sisai, InsumoProc_sisai, NumSai_sisai, NumProc_sisai
                                               )         AS TotalSiSai
                                               ON  Empresa_sisai = Empresa_sai
                                               AND Obra_sisai = Obra_sai
                                               AND PlMes_sisai = MesPL_ireq
                                               AND InsumoProc_sisai = Ins_ireq
                                               AND NumSai_sisai = NumEst_ireq
                                               AND NumProc_sisai = NumProc_ireq
                                   WHERE  Empresa_sai = {empresa}
                                          AND Obra_sai = '{EscaparTextoSql(obra)}'
                                          AND Ins_sai = '{EscaparTextoSql(insumo)}'
                                          AND NumProc_sai = {processo}
                                          AND ControlaEst_sai = 1
                                          AND Status_ireq = 0
                                   GROUP BY
                                          Empresa_sai, Obra_sai, NumSai_sai, NumProc_sai, Ins_sai, MesPL_ireq, TotalSiSai
                               ) AS Resultado
                        WHERE  TotalSaida > 0.01
                               AND (
                                       ABS(
                                           CAST(Qtde_sai AS NUMERIC(18, 4)) - CAST(COALESCE(TotalSiSai, 0) AS NUMERIC(18, 4))
                                       ) > 0.02 OR COALESCE(TotalSiSai, 0) = 0)
                        GROUP BY
                               Empresa_sai, Obra_sai, NumProc_sai, Ins_sai, MesPL_ireq"

		' The outer select renames the columns to Processo, Insumo and MesPL, the same names
		' CriaSiSaidaMesesSIsItemEstoque reads from each SaidaProcessoDTO.
		sql = $"
                        SELECT TabDados.Empresa_sai  AS Empresa,
                               TabDados.Obra_sai     AS Obra,
                               TabDados.NumProc_sai  AS Processo,
                               TabDados.Ins_sai      AS Insumo,
                               TabDados.MesPL_ireq   AS MesPL
                        FROM   ( 
                                    {sql}
                        )                     AS TabDados"

		Return sql
	End Function

	''' <summary>
	''' QtdeSaida_sisai receives the unconverted quantity (QtdeSi), while Qtde_sisai receives
	''' QtdeSai, the quantity the price and total are based on.
	''' </summary>
	Private Function MontarInsertSiSaida(Empresa_sisai As Int32, Obra_sisai As String, NumSai_sisai As Int32, NumProc_sisai As Int32,
		PLMes_sisai As Date, InsumoProc_sisai As String, Item_sisai As String, Prod_sisai As Int32,
		 Contrato_sisai As Int32, Comp_sisai As String,
		 InsumoPL_sisai As String, QtdeSaida_sisai As Double, QtdeSaida_sisaiSemConv As Double, VerbaSaida_sisai As Double, Preco_sisai As Double,
		 G1G2 As Byte) As String
		Try

			Dim QtdeSai As Double
			Dim Preco As Double
			Dim totalDiferenca As Double

			Dim QtdeSi As Double = (Dec(QtdeSaida_sisaiSemConv))

			' For G1G2 = 1, quantity and unit price come from the view and no difference is kept.
			' Otherwise the row is one unit priced at the verba rounded to 2 decimals away from
			' zero, and the rounding remainder goes to ValDiferenca_sisai. For example, when Dec
			' yields 10.125, Preco becomes 10.13.
			If G1G2 = 1 Then
				QtdeSai = (Dec(QtdeSaida_sisai))
				Preco = (Dec(Preco_sisai))
				totalDiferenca = 0.0
			Else
				QtdeSai = 1.0
				Preco = Math.Round((Dec(VerbaSaida_sisai)), 2, MidpointRounding.AwayFromZero)
				totalDiferenca = Dec(VerbaSaida_sisai) - Dec(Preco)
			End If


               ' Str writes numbers with a period as the decimal separator whatever the culture,
               ' and Total_sisai is computed here as QtdeSai * Preco, not read from the view.
               Return $"INSERT INTO SiSaida([Empresa_sisai],[Obra_sisai],[NumSai_sisai],[NumProc_sisai],[InsumoProc_sisai],[Item_sisai],[Prod_sisai],[Contrato_sisai],[Comp_sisai]
                                       ,[InsumoPL_sisai],[PLMes_sisai],[QtdeSaida_sisai],[Qtde_sisai],[Preco_sisai],[Total_sisai],[ValDiferenca_sisai]) 
                   VALUES({Empresa_sisai},'{EscaparTextoSql(Obra_sisai)}',{NumSai_sisai},{NumProc_sisai},'{EscaparTextoSql(InsumoProc_sisai)}','{EscaparTextoSql(Item_sisai)}'
                        ,{Prod_sisai},{Contrato_sisai},'{EscaparTextoSql(Comp_sisai)}','{EscaparTextoSql(InsumoPL_sisai)}','{Format(PLMes_sisai, "MM/dd/yyyy")}'
                        ,{Str(QtdeSi)},{Str(QtdeSai)},{Str(Preco)},{Str(QtdeSai * Preco)},{Str(CDbl(totalDiferenca))})"

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Returns the vwSaidaSI rows for one empresa, obra, process, insumo and month; mes is parsed
	''' with CDate and compared as MM/dd/yyyy.
	''' </summary>
	Public Function ConsultarAplicacaoPorSI(empresa As Integer, obra As String, mes As String, processo As Integer, insumoProc As String) As Recordset
		Try
               Dim sqlStr As String = $"SELECT vwSaidaSI.* FROM vwSaidaSI
                   WHERE Empresa_saisi = {empresa}
                         AND Obra_saisi = '{EscaparTextoSql(obra)}'
                         AND NumProc_saisi = {processo}
                         AND Ins_saisi = '{EscaparTextoSql(insumoProc)}'
                         AND PlMes_saisi = '{Format(CDate(mes), "MM/dd/yyyy")}'"

               Dim entidade As New SqlClientEntity

               Return entidade.LoadSqlRecordset(sqlStr, Nothing, CommandTypeEnum.adCmdText)
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' stringInsumoMes is an optional comma-separated list whose items are an insumo code, a pipe,
	''' then the month as mm/dd/yyyy. That is the same text CONVERT style 101 builds, so only listed
	''' pairs are returned, and an empty string skips the filter.
	''' </summary>
	Public Function ConsultarInsumoMesDesc(empresa As Int32, obra As String, Optional stringInsumoMes As String = "") As Recordset
		Dim rs As Recordset
		Dim insumoMesDesc As New InsumoMesDesc
		Dim sql As New System.Text.StringBuilder()
		Try
			sql.Append("SELECT InsumoPl_IDesc, PlMes_IDesc, Porc_IDesc, TVenc_IDesc, PorcIDescTotal ")
			sql.Append("FROM InsumoMesDesc WITH(NOLOCK) ")
			If (stringInsumoMes <> "") Then
				sql.Append($"INNER JOIN fn_SplitForTable('{EscaparTextoSql(stringInsumoMes)}',',') AS Lista ")
				sql.Append(" ON InsumoPl_IDesc + '|' + CONVERT(varchar, PlMes_IDesc, 101) = Lista.Item ")
			End If
			' OUTER APPLY gives every row the sum of the positive Porc_IDesc values for its
			' empresa, obra, month and insumo, so each row carries the total beside its own
			' percentage.
			sql.Append($"	OUTER APPLY (  ")
			sql.Append($"					SELECT SUM(Porc_IDesc) AS PorcIDescTotal ")
			sql.Append($"					FROM InsumoMesDesc AS PORCDESC WITH(NOLOCK) ")
			sql.Append($"					WHERE PORCDESC.Empresa_idesc = InsumoMesDesc.Empresa_idesc ")
			sql.Append($"						AND PORCDESC.Obra_idesc = InsumoMesDesc.Obra_idesc ")
			sql.Append($"						AND PORCDESC.PLMes_idesc = InsumoMesDesc.PLMes_idesc ")
			sql.Append($"						AND PORCDESC.InsumoPl_IDesc = InsumoMesDesc.InsumoPl_IDesc ")
			sql.Append($"						AND PORCDESC.Porc_IDesc > 0 ")
			sql.Append($"	) AS PorcTotal ")
			sql.Append($"WHERE Empresa_IDesc = {empresa}")
			sql.Append($"	AND Obra_IDesc = '{EscaparTextoSql(obra)}' ")
			' Only rows with a positive percentage are returned, ordered by TVenc_IDesc.
			sql.Append($"	AND Porc_IDesc > 0 ")
			sql.Append("ORDER BY TVenc_IDesc ")

			rs = insumoMesDesc.LoadSqlRecordset(sql.ToString())

			Return rs
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Verifica se Existe Transação Financeira utilizando o Insumo ou a Verba
	''' </summary>
	''' <param name="Empresa">Empresa do Insumo</param>
	''' <param name="Obra">Obra credora do Insumo</param>
	''' <param name="Mes">Mês do Insumo</param>
	''' <param name="Servico">Servico que esta sendo Utilizado</param>
	''' <param name="Insumo">Id do Insumo</param>
	''' <param name="verificarPlObraCredora">Verificar se existe Planejamento na obra credora</param>
	Public Function VerificaTransacaoFinanceira(Empresa As Short, Obra As String, Mes As String,
                                                   Servico As String, Optional Insumo As String = "",
                                                   Optional verificarPlObraCredora As Boolean = False) As ResultadoExecucao
           ' Sucesso ends up True when no transaction is found or when no message was set by the
           ' checks that follow.
           Dim resultado As New ResultadoExecucao
           Dim transacao As CompinsTransFinanceira = Nothing
           Try
               If Not IsNothing(_compinsTransacaoFinanceira) Then
                   ' In the cached list, the insumo is part of the match only when one is given;
                   ' with an empty Insumo, the first entry for the service and month is taken.
                   If String.IsNullOrEmpty(Insumo) Then
                       transacao = _compinsTransacaoFinanceira.Find(
                           Function(x) x.EmpTransF_ins = Empresa AndAlso x.ObraTransF_ins = Obra AndAlso
                           x.comp_cins = Servico AndAlso x.Mes_cins = CDate(Mes))
                   Else
                       transacao = _compinsTransacaoFinanceira.Find(
                           Function(x) x.EmpTransF_ins = Empresa AndAlso x.ObraTransF_ins = Obra AndAlso
                           x.comp_cins = Servico AndAlso x.Mes_cins = CDate(Mes) AndAlso x.ins_cins = Insumo)
                   End If
               Else
                   ' Without the cache, the database lookup is mapped with GetToItem to a single
                   ' CompinsTransFinanceira.
                   transacao =
                       VerificarTransacaoFinanceira(Empresa, Obra, Mes, Servico, Insumo).GetToItem(Of CompinsTransFinanceira)(
                           )
               End If

               '########## Se não Existe Transação Financeira retornar True
               If (IsNothing(transacao)) Then
                   resultado.Sucesso = True
                   Return resultado
               End If

               Dim findPl As Boolean

               If Not IsNothing(_fechamentosMeses) Then
                   ' The cached list is matched only on company, project and a closed Status_vo,
                   ' without comparing the month, while the database call below is given the
                   ' month.
                   findPl = _fechamentosMeses.FindIndex(Function(e) e.Empresa_vo = transacao.EmpTransF_ins AndAlso
                                                                   e.Obra_vo = transacao.ObraTransF_ins AndAlso
                                                                   e.Status_vo = True) <> -1
               Else
                   ' The month check is made on the empresa and obra of the transaction found, not
                   ' on the ones passed in.
                   findPl = New GerVolta().VerificarRealizouFechamento(transacao.EmpTransF_ins, transacao.ObraTransF_ins, Mes)
               End If

			' A closed month sets a message, and that message alone makes Sucesso False.
			If findPl Then
				resultado.Mensagem = $"Existem transações financeiras relacionadas com essa obra.{Environment.NewLine}{Environment.NewLine}Verifique o mês {Mes} na obra {transacao.ObraTransF_ins}, pois o mesmo já está fechado."
			End If

			' The planejamento check runs only when it is asked for and the closed-month check
			' left no message.
			If (verificarPlObraCredora And resultado.Mensagem.Equals("")) Then

				Dim _planejamento As New GerPlanejamento
				Dim _obra As New GerObras
				Dim _empresa As New GerEmpresas

				' Planejamento is looked up by the product, contract, empresa and obra of the
				' transaction and by Mes; when it returns zero rows, a non-empty message is set
				' and Sucesso becomes False.
				If _planejamento.ConsultarPlanProdPorPeriodo(transacao.EmpTransF_ins, transacao.ObraTransF_ins, transacao.ProdTransF_ins, transacao.ContratoTransF_ins, Mes).RowCount = 0 Then
					resultado.Mensagem = $"O insumo {transacao.Ins_cins} não pode ser parametrizado como Interno, pois Obra Credora não possui Planejamento."
					resultado.Mensagem = $" "
					resultado.Mensagem = $"Verifique os dados:"
					resultado.Mensagem = $"Empresa: {transacao.EmpTransF_ins} - {CType(_empresa.ConsultarEmpresaChave(transacao.EmpTransF_ins), _Empresas).Desc_emp}"
					resultado.Mensagem = $"Obra: {transacao.ObraTransF_ins} - {CType(_obra.ConsultarObraChave(transacao.EmpTransF_ins, transacao.ObraTransF_ins), _Obras).Descr_obr}"
					resultado.Mensagem = $"Produto: {transacao.ProdTransF_ins} - {_planejamento.BuscarDescrProdutoObra(transacao.EmpTransF_ins, transacao.ObraTransF_ins, transacao.ProdTransF_ins, transacao.ContratoTransF_ins)}"
					resultado.Mensagem = $"Contrato {transacao.ContratoTransF_ins} - {_planejamento.BuscarDescricaoContratoPlanejamento(transacao.EmpTransF_ins, transacao.ObraTransF_ins, CShort(transacao.ProdTransF_ins), CShort(transacao.ContratoTransF_ins))}"
					resultado.Mensagem = $"Mês: {Format(Date.Parse(Mes), "MM/yyyy")}"

				End If
			End If

			' Success depends only on the message: any non-empty Mensagem means failure.
			resultado.Sucesso = resultado.Mensagem.Equals("")

			Return resultado
           Catch ex As Exception
               Throw
           End Try
       End Function

       ''' <summary>
       ''' Nothing becomes an empty string, and each single quote is doubled, so d'agua becomes
       ''' d''agua inside a SQL literal.
       ''' </summary>
       Private Shared Function EscaparTextoSql(valor As String) As String
           Return If(valor, "").Replace("'", "''")
       End Function

   End Class
