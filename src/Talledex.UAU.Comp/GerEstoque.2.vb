' Queries stock (FEstoque) joined to process items and measures the cost impact of applying
' material to a work. Every query is built as SQL text with caller values inlined after doubling
' single quotes, and is loaded into a new repository that is returned to the caller. Company/work
' filters come either from fn_ListEmpObr over a comma-separated list or, when none is given, from
' the current user's ObrUsr links. ConsultarQtdeEstoqueConvertido sums the rows of
' ConsultarEstoqueConvertidoPorObra. CalcularImpactoCustoDaAplicacaoPorInsumo decides which
' ItemProcSI rows and quantity to price, then hands them to
' CalcularCustoDasSisDoProcessoComPrecoPlanejamentoPorSiProcesso.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.Sistema

Partial Public Class GerEstoque


  ''' <summary>
  ''' Returns the distinct CasaDecQtde_ProcPar values of the process parameters behind status-0
  ''' stock of one insumo and unit. Only stock in the listed company/work pairs counts, and only if
  ''' it has an ItemProcSi row whose planning month has no VOLTA row for that company and work.
  ''' </summary>
  Public Function ConsultarCasasDecQtdePorItemEstoque(ByVal codigoEmpresaObra As String, ByVal codigoInsumo As String, ByVal codigoUnidade As String) As Repositorio.DadosProcParam
    Dim repDadosProcParam As New Repositorio.DadosProcParam
    Dim queryWhere As New System.Text.StringBuilder
    Try
      With repDadosProcParam

        .Query.Distinct = True
        .Query.AddResultColumn("CasaDecQtde_ProcPar")
        ' The join chain goes from the parameter table to FEstoque on company, work and process,
        ' then to Itens_Proc on those keys plus insumo, then to Unidade on the item's unit.
        .Joins.Add("FEstoque", DAL.JoinParameter.enumJoinType.InnerJoin)
        .Joins("FEstoque").Empresa_ProcPar.JoinColumn = "Empresa_est"
        .Joins("FEstoque").Obra_ProcPar.JoinColumn = "Obra_Est"
        .Joins("FEstoque").NumProc_ProcPar.JoinColumn = "NumProc_Est"

        .Joins.Add("Itens_Proc", DAL.JoinParameter.enumJoinType.InnerJoin)
        .Joins("Itens_Proc").AddJoinCondition(.Joins("FEstoque"), FEstoque.Parameters.Empresa_est, DAL.WhereParameter.Operand.Equal).JoinColumn = "Empresa_item"
        .Joins("Itens_Proc").AddJoinCondition(.Joins("FEstoque"), FEstoque.Parameters.Obra_Est, DAL.WhereParameter.Operand.Equal).JoinColumn = "ObraProc_Item"
        .Joins("Itens_Proc").AddJoinCondition(.Joins("FEstoque"), FEstoque.Parameters.NumProc_Est, DAL.WhereParameter.Operand.Equal).JoinColumn = "NumProc_Item"
        .Joins("Itens_Proc").AddJoinCondition(.Joins("FEstoque"), FEstoque.Parameters.Ins_Est, DAL.WhereParameter.Operand.Equal).JoinColumn = "CodInsProc_Item"

        .Joins.Add("Unidade", DAL.JoinParameter.enumJoinType.InnerJoin)
        .Joins("Unidade").AddJoinCondition(.Joins("Itens_Proc"), Itens_Proc.Parameters.UnidProc_Item, DAL.WhereParameter.Operand.Equal).JoinColumn = "Cod_Un"

        ' codigoUnidade becomes a single literal inside IN (...), so a value such as "m,kg" is
        ' compared as one unit and not split into two. No Where fields are set on this repository,
        ' so the WHERE in this text is the only row filter.
        queryWhere.AppendLine(" INNER JOIN ( SELECT * FROM fn_ListEmpObr('" & Replace(codigoEmpresaObra, "'", "''") & "' , ',')) AS  EmpObras 
          ON Empresa_est =  Empresa   
          AND Obra_Est = Obra
  WHERE Status_Est = 0 
    AND Ins_Est = '" & Replace(codigoInsumo, "'", "''") & "'
    AND UnidProc_Item IN ('" & Replace(codigoUnidade, "'", "''") & "')
    AND EXISTS (
				   SELECT NULL
					 FROM ItemProcSi
					WHERE Empresa_itsi = Empresa_est
					  AND Obra_itsi = Obra_Est	
					  AND NumProc_itsi = NumProc_Est
					  AND InsumoProc_itsi = Ins_Est
					  AND NOT EXISTS (SELECT NULL 
										FROM VOLTA 
									   WHERE Empresa_vo = Empresa_itsi
				  						 AND Obra_vo = Obra_itsi
										 AND Mes_vo = PLMes_itsi)
                  )")

        .loadDefaultView(.Query.GenerateSQL("AND") + vbNewLine + queryWhere.ToString())
      End With
      Return repDadosProcParam

    Catch ex As Exception
      Throw
    End Try
  End Function


  ''' <summary>
  ''' Returns one row per company/work with that insumo's stock in the requested unit. Quantities
  ''' are multiplied by Fator_cu when ConversaoUnid maps the item's unit to unidadeConv. Otherwise
  ''' the LEFT JOIN yields NULL, the factor falls back to 1, and the quantity is kept as is.
  ''' Example: Qtde_est 2.5 with Fator_cu 4 gives 10, and with no conversion row gives 2.5.
  ''' </summary>
  Public Function ConsultarEstoqueConvertidoPorObra(ByVal codigoEmpresaObra As String, ByVal codigoInsumo As String, ByVal unidadeConv As String) As FEstoque
    Dim repEstoque As New Talledex.UAU.Repositorio.FEstoque
    Dim stringBuilder As New System.Text.StringBuilder

    Try
      ' Each product is cast to NUMERIC(30,18) before SUM, and only the final total is rounded to
      ' 6 decimals.
      stringBuilder.Append(
      "SELECT [Empresa_item],
                                [ObraProc_Item],
                                [Desc_emp],
                                [Descr_obr],
                                ROUND(SUM(CAST((Qtde_est * COALESCE(Fator_cu, 1)) AS NUMERIC(30, 18))),6) AS [Qtde_est]
                        FROM   FEstoque
                                INNER JOIN [Itens_Proc]    AS [Itens_Proc]
                                    ON  [FEstoque].[Empresa_est] = [Itens_Proc].[Empresa_item]
                                    AND [FEstoque].[NumProc_Est] = [Itens_Proc].[NumProc_Item]
                                    AND [FEstoque].[Obra_Est] = [Itens_Proc].[ObraProc_Item]
                                    AND [FEstoque].[Ins_Est] = [Itens_Proc].[CodInsProc_Item]")

      ' A null or empty list swaps the fn_ListEmpObr join for the ObrUsr join. Stock is then
      ' limited to the works linked to UAUInfra.ContextoSeguranca.UsuarioUAU.
      If Not String.IsNullOrEmpty(codigoEmpresaObra) Then
        stringBuilder.Append(
        String.Format(
        "INNER JOIN (
                                        SELECT *
                                        FROM   fn_ListEmpObr('{0}', ',')
                                    )                     AS [EmpObras]
                                    ON  [FEstoque].[Empresa_est] = [EmpObras].[Empresa]
                                    AND [FEstoque].[Obra_Est] = [EmpObras].[Obra]", Replace(codigoEmpresaObra, "'", "''")))
      Else
        stringBuilder.Append(
        String.Format(
        "INNER JOIN ObrUsr AS ou
                            ON ou.Emp_uo = FEstoque.Empresa_est
                            AND ou.Obr_uo = FEstoque.Obra_Est
                            AND ou.Usr_uo = '{0}'", Replace(UAUInfra.ContextoSeguranca.UsuarioUAU, "'", "''")))
      End If

      ' Only stock with Status_Est 0 and ControlaEst_Est 1 is counted. The GROUP BY repeats every
      ' non-aggregated column of the SELECT.
      stringBuilder.Append(String.Format(
      "INNER JOIN [Empresas]      AS [Empresas]
                                    ON  [FEstoque].[Empresa_est] = [Empresas].[Codigo_emp]
                                INNER JOIN [Obras]         AS [Obras]
                                    ON  [FEstoque].[Empresa_est] = [Obras].[Empresa_obr]
                                    AND [FEstoque].[Obra_Est] = [Obras].[Cod_obr]
                                LEFT JOIN [ConversaoUnid]  AS [ConversaoUnid]
                                    ON  UnidProc_Item = [ConversaoUnid].[UnidPL_cu]
                                    AND [ConversaoUnid].[UnidConvertida_cu] = '{0}'
                        WHERE  [FEstoque].[Ins_Est] = '{1}'
                                AND [FEstoque].[Status_Est] = 0
                                AND [FEstoque].[ControlaEst_Est] = 1
                        GROUP BY
                                [Empresa_item],
                                [ObraProc_Item],
                                [Desc_emp],
                                [Descr_obr]", Replace(unidadeConv, "'", "''"), Replace(codigoInsumo, "'", "''")))

      repEstoque.LoadDefaultView(stringBuilder.ToString)
      Return repEstoque
    Catch ex As System.Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Adds the converted quantity of every company/work row into one total. Example: rows of 10 and
  ''' 2.5 give 12.5, and no rows give 0.
  ''' </summary>
  Public Function ConsultarQtdeEstoqueConvertido(ByVal codigoEmpresaObra As String, ByVal codigoInsumo As String, ByVal unidadeMedida As String) As Double
    Dim repFEstoque As New Talledex.UAU.Repositorio.FEstoque
    Try
      repFEstoque = ConsultarEstoqueConvertidoPorObra(codigoEmpresaObra, codigoInsumo, unidadeMedida)
      Dim totalqtdeInsumo As Double = 0
      ' The loop starts from the repository as loaded, so the cursor must be on its first row.
      While Not repFEstoque.DefaultView.EOF
        totalqtdeInsumo += repFEstoque.Qtde_Est
        repFEstoque.DefaultView.MoveNext()
      End While
      Return totalqtdeInsumo
    Catch ex As System.Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Lists the items of one process whose ordered quantity still exceeds what has been received.
  ''' The LEFT JOIN with COALESCE counts an item with no Entrada rows as 0 received. Example:
  ''' QtdeProc_Item 100 with entries of 30 and 50 gives Qtde_SaldoEntreg 20, while entries totalling
  ''' 100 drop the item.
  ''' </summary>
  Public Function ConsultarItensSemEstoqueAcompEntrega(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As Repositorio.Itens_Proc
    Dim repItensProc As New Talledex.UAU.Repositorio.Itens_Proc
    Dim stringBuilder As New System.Text.StringBuilder
    Try
      With repItensProc

        .Query.AddResultColumn("CodInsProc_Item")
        .Query.AddResultColumn("ValUnitProc_Item")
        .Query.AddResultColumn("NumCotProc_Item")
        .Query.AddResultExpression("QtdeProc_Item - SUM(COALESCE(Qtde_ent,0))", "Qtde_SaldoEntreg")

        .Joins.Add("Entrada", DAL.JoinParameter.enumJoinType.LeftJoin)
        .Joins("Entrada").Empresa_item.JoinColumn = "Empresa_ent"
        .Joins("Entrada").ObraProc_Item.JoinColumn = "Obra_ent"
        .Joins("Entrada").NumProc_Item.JoinColumn = "NumProc_ent"
        .Joins("Entrada").CodInsProc_Item.JoinColumn = "Ins_ent"

        ' With UseParameter False each value is written straight into the SQL. This is why obra is
        ' quoted and its quotes doubled here by hand.
        .Where.Empresa_item.Value = empresa
        .Where.Empresa_item.UseParameter = False

        .Where.ObraProc_Item.Value = "'" & Replace(obra, "'", "''") & "'"
        .Where.ObraProc_Item.UseParameter = False

        .Where.NumProc_Item.Value = processo
        .Where.NumProc_Item.UseParameter = False

        ' The text opens with AND so it extends the WHERE that GenerateSQL builds from the three
        ' Where fields. It excludes items that have an FEstoque row with Status_Est 1. The GROUP
        ' BY and HAVING come after that filter so that SUM(Qtde_ent) is taken per item.
        stringBuilder.AppendLine("   AND NOT EXISTS(SELECT NULL 
                    FROM FEstoque 
                   WHERE Empresa_est = Empresa_item 
                     AND Obra_Est    = ObraProc_Item 
                     AND NumProc_Est = NumProc_Item 
                     AND Ins_EsT     = CodInsProc_Item 
                     AND Status_Est  = 1 ) 
   GROUP BY  QtdeProc_Item, CodInsProc_Item, ValUnitProc_Item, NumCotProc_Item 
   HAVING QtdeProc_Item > SUM(COALESCE(Qtde_ent,0)) ")
        .loadDefaultView(.Query.GenerateSQL("AND") + vbNewLine + stringBuilder.ToString())
      End With
      Return repItensProc
    Catch ex As System.Exception
      Throw
    End Try
  End Function


  ''' <summary>
  ''' Sums status-0, stock-controlled quantities of one company/work per insumo and item unit. An
  ''' empty insumo list skips the query and returns an unloaded repository.
  ''' </summary>
  Public Function ConsultarQtdeEstoqueInsumos(ByVal CodigoEmpresa As Short, ByVal CodigoObra As String, ByVal CodigosInsumos As List(Of String)) As Repositorio.FEstoque
    Dim repFEstoque As New Talledex.UAU.Repositorio.FEstoque
    Dim stringInsumo As String = ""

    Try

      For Each ins In CodigosInsumos
        ' Builds a quoted, comma-separated list. Example: A01 and B'2 become 'A01','B''2',.
        stringInsumo = stringInsumo & "'" & Replace(ins, "'", "''") & "'" & ","
      Next
      If stringInsumo <> "" Then
        ' Drops the trailing comma, so the text can go inside the IN clause.
        stringInsumo = stringInsumo.Substring(0, stringInsumo.LastIndexOf(","))
        With repFEstoque
          .Query.AddResultColumn("Ins_Est")
          .Query.AddResultColumn("UnidProc_Item")
          .Query.AddResultColumn("COALESCE(SUM(Qtde_est), 0)", "Qtde_est")

          .Joins.Add("Itens_Proc", DAL.JoinParameter.enumJoinType.InnerJoin)
          .Joins("Itens_Proc").Empresa_est.JoinColumn = "Empresa_item"
          .Joins("Itens_Proc").NumProc_Est.JoinColumn = "NumProc_Item"
          .Joins("Itens_Proc").Obra_Est.JoinColumn = "ObraProc_Item"
          .Joins("Itens_Proc").Ins_Est.JoinColumn = "CodInsProc_Item"

          .Where.Empresa_est.Value = CodigoEmpresa
          .Where.Empresa_est.UseParameter = False

          .Where.Obra_Est.Value = "'" & Replace(CodigoObra, "'", "''") & "'"
          .Where.Obra_Est.UseParameter = False

          ' The list is set as an In operand with UseParameter False, so it is placed as written
          ' between the IN parentheses.
          .Where.Ins_Est.Operator = DAL.WhereParameter.Operand.In
          .Where.Ins_Est.Value = stringInsumo
          .Where.Ins_Est.UseParameter = False

          .Where.Status_Est.Value = 0
          .Where.Status_Est.UseParameter = False

          .Where.ControlaEst_Est.Value = 1
          .Where.ControlaEst_Est.UseParameter = False
          .Query.AddGroupBy("Ins_Est")
          .Query.AddGroupBy("UnidProc_Item")
          .Query.Load("AND")
        End With

      End If
      Return repFEstoque
    Catch ex As System.Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Sucesso stays True unless the impact is positive and ValidarValorLimiteObra returns False. A
  ''' zero or negative impact is never checked and adds no message. For a positive impact, mensagem
  ''' is added whether the check passed or failed.
  ''' </summary>
  Public Function ValidarCustoDaObraPorAplicacaoMaterialDeQuantidade(ByVal codEmpresa As Integer, codObra As String, ByVal valorImpactoCusto As Double, ByVal usuarioLogado As String) As ResultadoExecucao
    Try

      Dim resultadoExecucao As New ResultadoExecucao
      Dim genPlanejamento As New GerPlanejamento
      Dim repEstoque As New FEstoque

      resultadoExecucao.Sucesso = True


      Dim mensagem As String = ""

      If valorImpactoCusto > 0 Then
        If genPlanejamento.ValidarValorLimiteObra(CShort(codEmpresa), codObra, valorImpactoCusto, usuarioLogado, False, mensagem, True, True) Then
          resultadoExecucao.Sucesso = True
        Else
          resultadoExecucao.Sucesso = False
        End If
        resultadoExecucao.AddMensagem(mensagem)

      End If

      Return resultadoExecucao
    Catch ex As System.Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Returns the cost impact of applying quantidadeAplicar of an insumo in mesAplicacao. If the
  ''' process has no ItemProcSI rows for that month, all of the process's rows for the insumo are
  ''' priced for the full quantity. Otherwise only the quantity beyond the month's rows is priced,
  ''' using rows from other months.
  ''' </summary>
  Public Function CalcularImpactoCustoDaAplicacaoPorInsumo(codEmpresa As Integer, codObra As String, codInsumoEst As String, ByVal numProcesso As Integer, ByVal quantidadeAplicar As Double, ByVal mesAplicacao As String) As Double
    Try

      Dim gerPlanejamento As New GerPlanejamento
      Dim genItemProcessoSi As New GerItemProcSI
      Dim repCompIns As New CompIns
      Dim repItemProcSi As New ItemProcSI
      Dim repItemPRocSiSemSaldo As New ItemProcSI

      Dim impacto As Double = 0
      Dim quantidadeAplicarAVista As Double = 0
      Dim qtdeaplicadaVista As Double = 0

      repItemProcSi = genItemProcessoSi.ConsultarSiItemProcessoPorProcessoEInsumoNoMes(codEmpresa, codObra, numProcesso, codInsumoEst, mesAplicacao)

      If repItemProcSi.RowCount = 0 Then
        'Na hipotese da Quantidade cadastrada e aplicada em SI seja 0 deve ser verificado o valor do material 
        'na SI antes no processo na tabela ItemProcSi que não possui o Vigente
        repItemPRocSiSemSaldo = genItemProcessoSi.ConsultarSiItemProcessoPorProcesso(codEmpresa, codObra, numProcesso, codInsumoEst)
        impacto = Me.CalcularCustoDasSisDoProcessoComPrecoPlanejamentoPorSiProcesso(repItemPRocSiSemSaldo, mesAplicacao, quantidadeAplicar)
        Return impacto
      End If

      ' Totals the month's ItemProcSI quantities. Only the part of quantidadeAplicar above this
      ' total is priced.
      While Not repItemProcSi.DefaultView.EOF
        qtdeaplicadaVista += repItemProcSi.Qtde_itsi
        repItemProcSi.MoveNext()
      End While

      'Se a quantidade de retornada do material nao suprir a qtde que está sendo aplicada é necessário buscar na SI apenas a diferença
      If quantidadeAplicar > qtdeaplicadaVista Then
        ' Example: applying 10 when the month's rows total 6 prices 4 against other months.
        ' Applying 6 or less leaves the impact at 0.
        quantidadeAplicarAVista = quantidadeAplicar - qtdeaplicadaVista
        repItemPRocSiSemSaldo = genItemProcessoSi.ConsultarSiDiferenteMesDaAplicacaoPorInsumoProcesso(codEmpresa, codObra, numProcesso, codInsumoEst, mesAplicacao)
        impacto = Me.CalcularCustoDasSisDoProcessoComPrecoPlanejamentoPorSiProcesso(repItemPRocSiSemSaldo, mesAplicacao, quantidadeAplicarAVista)
      End If
      Return impacto
    Catch ex As System.Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Walks the given ItemProcSI rows, skipping any whose InsumoPL_itsi is not G1G2_ins 1 in
  ''' ConsultarTipoSi. For each counted row it prices min(remaining quantity, Qtde_itsi) at
  ''' mesAplicacao and at the row's own PLMes_itsi. Each price is added only when CompIns returns a
  ''' row. The impact is the first running total minus the second. Skipped rows do not reduce the
  ''' remaining quantity. The caller's repository cursor is left wherever the loop stops.
  ''' </summary>
  Public Function CalcularCustoDasSisDoProcessoComPrecoPlanejamentoPorSiProcesso(repItemProcSi As ItemProcSI, mesAplicacao As String, ByVal quantidadeCalcular As Double) As Double
    Try
      Dim repCompIns As New CompIns
      Dim gerPlanejamento As New GerPlanejamento
      Dim repInsumosInfo As New InsumosInfo

      Dim impacto As Double = 0

      Dim comparativotemp As Double = 0
      Dim impactocalcTemp As Double = 0

      Dim qtdeaplicadasCalculo As Double
      qtdeaplicadasCalculo = quantidadeCalcular

      While Not repItemProcSi.DefaultView.EOF

        repInsumosInfo = gerPlanejamento.ConsultarTipoSi(repItemProcSi.Empresa_itsi, repItemProcSi.Obra_itsi, repItemProcSi.InsumoPL_itsi)

        If Not IsNothing(repInsumosInfo) AndAlso repInsumosInfo.G1G2_ins = 1 Then

          repCompIns = gerPlanejamento.ConsultarCoefPrecoCompIns(repItemProcSi.Empresa_itsi, repItemProcSi.Obra_itsi, repItemProcSi.Prod_itsi, repItemProcSi.Contrato_itsi,
                                                                                   repItemProcSi.Item_itsi, repItemProcSi.Comp_itsi, repItemProcSi.InsumoPL_itsi, mesAplicacao, DAL.WhereParameter.Operand.Equal, False, False)

          If repCompIns.RowCount > 0 Then

            ' Example with 8 to price, rows of 5 and 10, and prices 12 now versus 10 planned: the
            ' first row adds 60 and 50, leaving 3. The second row adds 36 and 30. The impact is 96
            ' - 80 = 16.
            If qtdeaplicadasCalculo > repItemProcSi.Qtde_itsi Then
              impactocalcTemp += repItemProcSi.Qtde_itsi * repCompIns.Preco_cins
            Else
              impactocalcTemp += qtdeaplicadasCalculo * repCompIns.Preco_cins
            End If

          End If

          repCompIns = gerPlanejamento.ConsultarCoefPrecoCompIns(repItemProcSi.Empresa_itsi, repItemProcSi.Obra_itsi, repItemProcSi.Prod_itsi, repItemProcSi.Contrato_itsi,
           repItemProcSi.Item_itsi, repItemProcSi.Comp_itsi, repItemProcSi.InsumoPL_itsi, CStr(repItemProcSi.PLMes_itsi), DAL.WhereParameter.Operand.Equal, False, False)
          If repCompIns.RowCount > 0 Then

            If qtdeaplicadasCalculo > repItemProcSi.Qtde_itsi Then
              comparativotemp += repItemProcSi.Qtde_itsi * repCompIns.Preco_cins
            Else
              comparativotemp += qtdeaplicadasCalculo * repCompIns.Preco_cins
            End If

          End If
          'despesa equivale ao incremento do impacto no custo da obra/processo
          impacto = impactocalcTemp - comparativotemp

          ' Once the remaining quantity fits inside this row, nothing is left to price and the
          ' walk ends early.
          If qtdeaplicadasCalculo <= repItemProcSi.Qtde_itsi Then
            Exit While
          End If
          qtdeaplicadasCalculo -= repItemProcSi.Qtde_itsi
        End If
        repItemProcSi.MoveNext()
      End While

      Return impacto
    Catch ex As System.Exception
      Throw
    End Try
  End Function

End Class
