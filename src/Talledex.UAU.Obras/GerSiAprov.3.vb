' Builds and runs the SQL behind pending SI validation and the lookups of linked (parent and
' child) processes, loading each result into a data object that is read row by row through
' DefaultView. VerificarValorSiPend loads the grouped items of one process and works out an amount
' for each. It reconciles the last row against the total of _valorDeAjusteSis, queues the positive
' amounts in a SiPendenteValidacao, then validates them and may transfer funds between inputs. The
' other methods double single quotes in their string inputs before formatting them into SQL, and
' several reuse MontarQueryProcessoPaiEFilhosPorChave. RetornarProcessoPaiEFilhos reads the
' _DicProcPaiEFilhos cache and fills it on a miss.
Imports System.Text
Imports VB = Microsoft.VisualBasic
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras.SiPendente
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras.GerSiAprov
Imports PrmEmpresa = System.Int16
Imports PrmObra = System.String
Imports PrmNumProcesso = System.Int32
Imports PrmNumCot = System.Int32

Partial Public Class GerSiAprov

    ''' <summary>
    ''' Valida se houve alteração ou inclusão de insumo e valor no processo, caso contrário, cria um SI novo para que haja alteração do valor total do processo
    ''' </summary>
    Private Function VerificarValorSiPend(ByVal codEmpresa As PrmEmpresa,
                                          ByVal codObra As PrmObra,
                                          ByVal numProcesso As PrmNumProcesso,
                                          ByVal dataParcela As String) As ResultadoExecucao
        Dim ValorItem As Double
        ' Running total of the item amounts across all rows read so far; the last row uses it to
        ' absorb any difference from the adjustment total.
        Dim Valor_pend_si As Double
        Dim dvItemPro As New ItemProcSI
        ' Index into _valorDeAjusteSis for the current row, or -1 when the predicate finds no
        ' entry.
        Dim posithionAjusteSi As Integer
        Dim resulExec As New ResultadoExecucao
        Dim siPendVal As New SiPendenteValidacao
        Try
            ' Starts as success and becomes failure only when validation leaves a message; a
            ' failed fund transfer is returned as its own result instead.
            resulExec.Sucesso = True
            With dvItemPro

                'O valor do preço pode vir nulo quando é um processo de ligação de serviços
                .Aggregate.ValAcrescimo_itsi.Function = DAL.AggregateParameter.Func.Sum
                ' ValAcrescimo is the per-group sum that the loop uses as the item value when no
                ' adjustment entry is found.
                .Aggregate.ValAcrescimo_itsi.Alias = "ValAcrescimo"
                .Aggregate.PorcItem_itsi.Function = DAL.AggregateParameter.Func.Sum
                .Aggregate.PorcItem_itsi.Alias = "PorcSi"
                ' Takes the highest item price. If that is null, inputs with G1G2_ins = 1 fall
                ' back to the highest realized price from Compins and all others to 1. The outer
                ' ISNULL turns a remaining null into 0.
                .Query.AddResultExpression("ISNULL(ISNULL(MAX(Preco_itsi), CASE WHEN G1G2_ins = 1 THEN MAX(PrecoRealizado_Cins) ELSE 1 END), 0)", "Preco")

                'O Item_itsi é sempre necessário para geração de SI.
                .Query.AddResultColumn("Item_itsi")
                .Query.AddResultColumn("Prod_itsi")
                .Query.AddResultColumn("Contrato_itsi")
                .Query.AddResultColumn("Comp_itsi")
                .Query.AddResultColumn("InsumoPL_itsi")
                .Query.AddResultColumn("PLMes_itsi")
                .Query.AddResultColumn("G1G2_ins")

                ' Inner join: an item with no matching composition-input row for the same company,
                ' work, contract, product, item, composition, input and month is dropped from the
                ' result.
                .Joins.Add("Compins", DAL.JoinParameter.enumJoinType.Inner)
                .Joins("Compins").Empresa_itsi.JoinColumn = "Empresa_cins"
                .Joins("Compins").Obra_itsi.JoinColumn = "Obra_cins"
                .Joins("Compins").Prod_itsi.JoinColumn = "Prod_cins"
                .Joins("Compins").Contrato_itsi.JoinColumn = "Contrato_cins"
                .Joins("Compins").Item_itsi.JoinColumn = "Item_cins"
                .Joins("Compins").Comp_itsi.JoinColumn = "Comp_cins"
                .Joins("Compins").InsumoPL_itsi.JoinColumn = "Ins_cins"
                .Joins("Compins").PLMes_itsi.JoinColumn = "Mes_cins"

                ' Inner join that supplies G1G2_ins, which selects the quantity or value branch in
                ' the loop below.
                .Joins.Add("Insumos", DAL.JoinParameter.enumJoinType.Inner)
                .Joins("Insumos").Empresa_itsi.JoinColumn = "Empresa_ins"
                .Joins("Insumos").Obra_itsi.JoinColumn = "Obra_ins"
                .Joins("Insumos").InsumoPL_itsi.JoinColumn = "Cod_ins"

                ' Left outer join, so items that have no pending SI row are still returned.
                .Joins.Add("SiPend", DAL.JoinParameter.enumJoinType.LeftOuter)
                .Joins("SiPend").Empresa_itsi.JoinColumn = "Empresa_si"
                .Joins("SiPend").Obra_itsi.JoinColumn = "Obra_si"
                .Joins("SiPend").Contrato_itsi.JoinColumn = "Contrato_si"
                .Joins("SiPend").Prod_itsi.JoinColumn = "Prod_si"
                .Joins("SiPend").PLMes_itsi.JoinColumn = "PlMes_si"
                .Joins("SiPend").Item_itsi.JoinColumn = "Item_si"
                .Joins("SiPend").Comp_itsi.JoinColumn = "Comp_si"
                .Joins("SiPend").InsumoPL_itsi.JoinColumn = "Ins_si"

                .Where.Empresa_itsi.Value = codEmpresa
                .Where.Obra_itsi.Value = codObra
                .Where.NumProc_itsi.Value = numProcesso

                ' The month filter applies only when the date text is non-blank and parses as a
                ' date; otherwise every month of the process is loaded.
                If Not dataParcela.Trim = "" AndAlso VB.IsDate(dataParcela) Then
                    .Where.PLMes_itsi.Value = dataParcela
                End If
                ' Grouping on every key column gives one row per item, contract, product,
                ' composition, input, month and input type, with the sums above taken per group.
                .Query.AddGroupBy("Item_itsi")
                .Query.AddGroupBy("Prod_itsi")
                .Query.AddGroupBy("Contrato_itsi")
                .Query.AddGroupBy("Comp_itsi")
                .Query.AddGroupBy("InsumoPL_itsi")
                .Query.AddGroupBy("PLMes_itsi")
                .Query.AddGroupBy("G1G2_ins")
                .Query.Load()
            End With
            While Not dvItemPro.DefaultView.EOF
                ValorItem = 0
                ' The predicate comes from siPendVal, so which entry matches depends on that
                ' object and not on the columns of the current row.
                posithionAjusteSi = _valorDeAjusteSis.FindIndex(AddressOf siPendVal.PosicaoAjusteSi)
                'Caso o serviço não esteja sendo editado utiliza o valor original para comparação
                'Caso esteja sendo editado deve buscar o valor informado pelo usuário na tela de edição de serviço
                If dvItemPro.GetColumn("G1G2_ins") = 1 Then
                    If posithionAjusteSi <> -1 Then
                        ' For G1G2_ins = 1 the typed value becomes a quantity by dividing by the
                        ' price, rounded to two decimals away from zero, e.g. 100 / 3 gives 33.33.
                        ValorItem = Round(_valorDeAjusteSis(posithionAjusteSi).Valor / dvItemPro.GetColumn("Preco"), 2, MidpointRounding.AwayFromZero)
                    Else
                        ValorItem = Round(dvItemPro.GetColumn("ValAcrescimo") / dvItemPro.GetColumn("Preco"), 2, MidpointRounding.AwayFromZero)
                    End If
                Else
                    ' For other inputs the typed value is kept as a value and only rounded to two
                    ' decimals.
                    If posithionAjusteSi <> -1 Then
                        ValorItem = Round(_valorDeAjusteSis(posithionAjusteSi).Valor, 2, MidpointRounding.AwayFromZero)
                    Else
                        ' Without an adjustment entry the summed ValAcrescimo is used unrounded.
                        ValorItem = CType(dvItemPro.GetColumn("ValAcrescimo"), Double)
                    End If
                End If
                Valor_pend_si += ValorItem
                'Compara a posição a posição atual com o total de registros para tratar a diferença de valores ou se um item for excluido na edição
                If CType(dvItemPro.DefaultView.AbsolutePosition, Integer) = dvItemPro.DefaultView.RecordCount Then
                    If dvItemPro.GetColumn("G1G2_ins") = 1 Then
                        ' Subtracts the excess of the running total over the adjustment total,
                        ' where that total is turned into a quantity with this row's price.
                        ' Example: ValorItem 10, running total 30, adjustment sum 1120, price 40:
                        ' 1120 / 40 = 28, so 10 - (30 - 28) = 8.
                        ValorItem = ValorItem - ((Valor_pend_si - (_valorDeAjusteSis.Sum(Function(si) si.Valor) / dvItemPro.GetColumn("Preco"))))
                    Else
                        ' Same correction in value terms. Example: ValorItem 50, running total
                        ' 200, adjustment sum 180: 50 - (200 - 180) = 30.
                        ValorItem = ValorItem - ((Valor_pend_si - _valorDeAjusteSis.Sum(Function(si) si.Valor)))
                    End If
                End If

                ' Only positive amounts are queued; zero or negative amounts, including those made
                ' negative by the correction above, create no SI.
                If ValorItem > 0 Then
                    siPendVal.AdicionarSIGerar(codEmpresa, codObra, dvItemPro.Item_itsi, dvItemPro.Contrato_itsi, dvItemPro.Prod_itsi, dvItemPro.Comp_itsi, dvItemPro.InsumoPL_itsi, dvItemPro.PLMes_itsi, ValorItem, CByte(dvItemPro.GetColumn("G1G2_ins")), 0)
                    ' Flags the class that at least one SI was queued for this process.
                    AtualizarSI = True
                End If

                ' Advances the cursor; the loop ends when EOF is reached after the last row.
                dvItemPro.DefaultView.MoveNext()
            End While
            ' Enabled before Validar so that validation can allow moving funds between inputs.
            siPendVal.PermiteTransfVerbaEntreInsumos = True
            ' The validation result replaces lstAprov for the rest of the class.
            lstAprov = siPendVal.Validar(True, True, False)
            ' The transfer runs only when validation produced no message and siPendVal reports
            ' inputs to transfer. It is passed the same queued list, with the system as the origin
            ' of the change.
            If Trim(siPendVal.MensagemValidacao) = "" AndAlso siPendVal.ExisteInsumosParaTransfVerba Then
                Dim resultTransf = siPendVal.TransfVerbaEntreInsumosMesmoServicoAcrescDesc(OrigemAlteracaoSI.Sistema, Usuario, MoedaAtiva, siPendVal.ListaSIGerar)
                ' A failed transfer ends the method at once with the transfer's result, and the
                ' validation message check below is skipped.
                If Not resultTransf.Sucesso Then
                    Return resultTransf
                End If
            End If

            ' A non-blank validation message turns the result into a failure that carries that
            ' message.
            If Trim(siPendVal.MensagemValidacao) <> "" Then
                resulExec.AddMensagem(siPendVal.MensagemValidacao)
                resulExec.Sucesso = False
            End If

            Return resulExec
        Catch ex As Exception
            ' Rethrow keeps the original exception and stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every ItemProcSI row of the listed processes that has a non-zero price, adding the
    ''' Volta status for the same company, work and month, or 0 when no Volta row exists.
    ''' </summary>
    Public Function BuscarItemProcesso(Empresa As PrmEmpresa, Obra As PrmObra, Processos As String) As ItemProcSI
        Dim objItemProcSI As New ItemProcSI
        Dim strQuery As New StringBuilder
        Try
            ' Obra has its single quotes doubled, and the process list is rebuilt by
            ' NormalizarListaProcessos, so only integers are formatted into the IN clause.
            strQuery.AppendLine(String.Format("SELECT ItemProcSI.*, ISNULL(Volta.Status_vo, 0) Status_vo FROM ItemProcSI
	                           LEFT JOIN Volta
		                           ON Volta.Empresa_vo = ItemProcSI.Empresa_itsi
			                           AND Volta.Obra_vo = ItemProcSI.Obra_itsi
			                           AND Volta.Mes_vo = PLMes_itsi
	                           WHERE Empresa_itsi = {0}
		                           AND Obra_itsi = '{1}'
		                           AND NumProc_itsi IN ({2})
		                           AND Preco_itsi <> 0 ", Empresa, Replace(Obra, "'", "''"), NormalizarListaProcessos(Processos)))
            objItemProcSI.loadDefaultView(strQuery.ToString)
            Return objItemProcSI
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Splits on commas, trims each part, parses it as an Integer and rejoins with ", ", e.g. "12
    ''' ,7" becomes "12, 7". A blank or non-numeric part, including a Nothing or empty input (which
    ''' splits into one empty part), raises ArgumentException.
    ''' </summary>
    Private Shared Function NormalizarListaProcessos(ByVal processos As String) As String
        Dim numeros As New List(Of String)
        For Each parte As String In If(processos, String.Empty).Split(","c)
            Dim numero As Integer
            If Not Integer.TryParse(parte.Trim(), numero) Then
                Throw New ArgumentException("Lista de processos inválida.", NameOf(processos))
            End If
            ' Invariant-culture formatting keeps the output to digits and an optional minus sign,
            ' whatever the current culture.
            numeros.Add(numero.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(", ", numeros)
    End Function


    ''' <summary>
    ''' The three UNION ALL branches return the process itself when it is a parent, its child
    ''' processes, and its parent processes. All of them are read through the first branch's column
    ''' name, NumProc_prvinc. Example: process 10 with children 11 and 12 gives "10, 11, 12".
    ''' </summary>
    Public Function BuscarProcessoPaiEFilhos(Empresa As PrmEmpresa, Obra As PrmObra, Processo As PrmNumProcesso) As String
        Dim objProcVinc As New ProcVinc
        Dim strQuery As New StringBuilder
        Dim processoPaiEFilhos As String = String.Empty
        Try
            strQuery.AppendFormat("SELECT NumProc_prvinc " &
                                  "  FROM ProcVinc " &
                                  " WHERE Empresa_PrVinc = {0} " &
                                  "   AND Obra_PrVinc = '{1}' " &
                                  "   AND NumProc_PrVinc = {2} " &
                                  "   GROUP BY NumProc_prvinc " &
                                  " UNION ALL " &
                                  "SELECT NumProcVinc_prvinc " &
                                  "  FROM ProcVinc " &
                                  " WHERE Empresa_PrVinc = {0} " &
                                  "   AND Obra_PrVinc = '{1}' " &
                                  "   AND NumProc_PrVinc = {2} " &
                                  "  GROUP BY NumProcVinc_prvinc" &
                                  " UNION ALL " &
                                  "SELECT NumProc_prvinc " &
                                  "  FROM ProcVinc " &
                                  " WHERE Empresa_PrVinc = {0} " &
                                  "   AND Obra_PrVinc = '{1}' " &
                                  "   AND NumProcVinc_prvinc = {2} " &
                                  "   GROUP BY NumProc_prvinc ", Empresa, Replace(Obra, "'", "''"), Processo)
            objProcVinc.loadDefaultView(strQuery.ToString)

            While Not objProcVinc.DefaultView.EOF
                ' Every number is prefixed with ", "; the first prefix is removed when the result
                ' is returned.
                processoPaiEFilhos += ", " & objProcVinc.GetColumn("NumProc_prvinc")
                objProcVinc.DefaultView.MoveNext()
            End While
            ' With no linked rows the process number alone is returned as text; otherwise the
            ' leading ", " is cut off.
            BuscarProcessoPaiEFilhos = If(processoPaiEFilhos = String.Empty, Processo, processoPaiEFilhos.Substring(2))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cache lookup keyed "empresa|obra|processo". On a miss, the fill is requested with the
    ''' "empresa-obra/processo" format and the cache is checked again under the first key. If it is
    ''' still missing, an empty InfoProcessoPaiEFilhos is returned.
    ''' </summary>
    Private Function RetornarProcessoPaiEFilhos(ByVal empresa As PrmEmpresa, ByVal obra As PrmObra, ByVal processo As PrmNumProcesso) As InfoProcessoPaiEFilhos
        Dim infoProcPaiEFilho As New InfoProcessoPaiEFilhos
        Try

            Dim chave = String.Format("{0}|{1}|{2}", empresa, obra, processo)
            If _DicProcPaiEFilhos.ContainsKey(chave) Then
                infoProcPaiEFilho = _DicProcPaiEFilhos(chave)
            Else
                PreencherDicProcPaiEFilhosPorChave(String.Format("{0}-{1}/{2}", empresa, obra, processo))
                If _DicProcPaiEFilhos.ContainsKey(chave) Then
                    infoProcPaiEFilho = _DicProcPaiEFilhos(chave)
                End If
            End If

            Return infoProcPaiEFilho
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarProcessoPaiEFilhosPorChave(ByVal strChave As String) As ProcVinc
        Dim objProcVinc As New ProcVinc
        Dim strQuery As New StringBuilder
        Try
            ' Runs the shared query, giving one row per key tuple with its comma-separated list of
            ' linked processes.
            objProcVinc.loadDefaultView(MontarQueryProcessoPaiEFilhosPorChave(strChave))
            Return objProcVinc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' dbo.fn_ListEmpObrNum turns the comma-separated key text into Empresa, Obra and Numero rows.
    ''' For each one, the subquery collects the process as a parent, its children and its parents,
    ''' and grouping removes repeats. FOR XML PATH with TYPE and value joins the numbers into one
    ''' string, and STUFF removes the first two characters, the leading ", ". ISNULL falls back to
    ''' the process number itself when no link exists.
    ''' </summary>
    Private Function MontarQueryProcessoPaiEFilhosPorChave(ByVal strChave As String) As String
        Dim strQuery As New StringBuilder
        Try
            strQuery.AppendLine(String.Format("SELECT 
                               Processo.Empresa,
                               Processo.Obra,
                               Processo.Numero,
                               ISNULL(STUFF((
                                   SELECT ', ' + CAST(NumProc AS VARCHAR(MAX))
                                   FROM (
                                   SELECT * FROM (
                                       SELECT NumProc_prvinc AS NumProc
                                       FROM ProcVinc 
                                       WHERE Empresa_PrVinc = Processo.Empresa
                                         AND Obra_PrVinc = Processo.Obra
                                         AND NumProc_PrVinc = Processo.Numero
                                       UNION ALL
                                       SELECT NumProcVinc_prvinc AS NumProc
                                       FROM ProcVinc 
                                       WHERE Empresa_PrVinc = Processo.Empresa
                                         AND Obra_PrVinc = Processo.Obra
                                         AND NumProc_PrVinc = Processo.Numero
                                       UNION ALL
                                       SELECT NumProc_prvinc AS NumProc
                                       FROM ProcVinc 
                                       WHERE Empresa_PrVinc = Processo.Empresa
                                         AND Obra_PrVinc = Processo.Obra
                                         AND NumProcVinc_prvinc = Processo.Numero
                                   ) AS TabProc GROUP BY NumProc
                                   ) AS Sub
                                   FOR XML PATH(''), TYPE
                               ).value('.', 'VARCHAR(MAX)'), 1, 2, ''), Processo.Numero) AS Processos
                           FROM dbo.fn_ListEmpObrNum('{0}', ',') Processo", Replace(strChave, "'", "''")))
            Return strQuery.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the parent number from the first matching row when the process appears as a child in
    ''' ProcVinc, or 0 when no row matches.
    ''' </summary>
    Public Function BuscarProcessoPai(Empresa As PrmEmpresa, Obra As PrmObra, Processo As PrmNumProcesso) As Integer
        Dim objProcVinc As New ProcVinc
        Dim strQuery As New StringBuilder
        Try
            strQuery.AppendFormat(" SELECT NumProc_PrVinc " &
                                  "  FROM ProcVinc " &
                                  " WHERE Empresa_PrVinc = {0} " &
                                  "   AND Obra_PrVinc = '{1}' " &
                                  "   AND NumProcVinc_prvinc = {2}", Empresa, Replace(Obra, "'", "''"), Processo)
            objProcVinc.loadDefaultView(strQuery.ToString)

            If Not objProcVinc.DefaultView.EOF Then
                Return objProcVinc.GetColumn("NumProc_prvinc")
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' DISTINCT collapses repeated key tuples before the join. Each result row pairs a process that
    ''' appears as a child with its parent, so processes without a parent produce no rows.
    ''' </summary>
    Public Function BuscarProcessoPaiProcessos(ByVal strChaveProcessos As String) As ProcVinc
        Dim objProcVinc As New ProcVinc
        Dim strQuery As New StringBuilder
        Try
            strQuery.AppendFormat(String.Format("SELECT Empresa_PrVinc, Obra_PrVinc, NumProcVinc_prvinc, NumProc_PrVinc 
                                  FROM ProcVinc 
                              INNER JOIN(SELECT DISTINCT * FROM dbo.fn_ListEmpObrNum('{0}', ',') Processo) AS Processo
                                    ON Empresa_PrVinc = Empresa 
                                   AND Obra_PrVinc = Obra 
                                   AND NumProcVinc_prvinc = Numero ", Replace(strChaveProcessos, "'", "''")))
            objProcVinc.loadDefaultView(strQuery.ToString)

            Return objProcVinc
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarInfoProcComAcrescimoEDescontoPorChave(ByVal strChave As String, Optional modoDesconto As Integer = -1) As AcrescDesc_Proc
        Dim AcrescDescProc As New AcrescDesc_Proc
        Dim strQuery As New StringBuilder
        Dim GsiAprov As New GerSiAprov()
        Try
            ' The shared parent-and-child query becomes the PaiEFilho CTE, so every key tuple
            ' keeps its Processos list next to the totals below.
            strQuery.AppendLine(String.Format("WITH PaiEFilho AS ({0})", MontarQueryProcessoPaiEFilhosPorChave(strChave)))
            ' Each CROSS APPLY sums AcrescDesc_Proc values for the process and all its linked
            ' processes: Tipo_acd 0 gives ValorAcrescimo and Tipo_acd 1 gives ValorDesconto.
            ' Because the numbers are matched with IN, a process listed more than once is still
            ' counted once. COALESCE returns 0 when no row matches. The Modo_acd filter is added
            ' only to the discount sum, and only when modoDesconto is 0 or more; the default -1
            ' leaves it out.
            strQuery.AppendLine(String.Format("SELECT PaiEFilho.* ,ISNULL(TabAcrescimo.ValorAcrescimo, 0) AS ValorAcrescimo, ISNULL(TabDesconto.ValorDesconto, 0) AS ValorDesconto  FROM PaiEFilho
                              CROSS APPLY (
                                  SELECT COALESCE(SUM(Valor_acd), 0) AS ValorAcrescimo
                                  FROM AcrescDesc_Proc
                                  WHERE Tipo_acd = 0  
                                  AND NumProc_acd IN (
                                      SELECT NumProc 
                                      FROM (
                                          SELECT PaiEFilho.Numero AS NumProc
                                          UNION ALL
                                          SELECT NumProc_prvinc 
                                          FROM ProcVinc 
                                          WHERE Empresa_PrVinc = PaiEFilho.Empresa
                                            AND Obra_PrVinc = PaiEFilho.Obra
                                            AND NumProc_PrVinc = PaiEFilho.Numero
                                          UNION ALL
                                          SELECT NumProcVinc_prvinc 
                                          FROM ProcVinc 
                                          WHERE Empresa_PrVinc = PaiEFilho.Empresa
                                            AND Obra_PrVinc = PaiEFilho.Obra
                                            AND NumProc_PrVinc = PaiEFilho.Numero
                                          UNION ALL
                                          SELECT NumProc_prvinc 
                                          FROM ProcVinc 
                                          WHERE Empresa_PrVinc = PaiEFilho.Empresa
                                            AND Obra_PrVinc = PaiEFilho.Obra
                                            AND NumProcVinc_prvinc = PaiEFilho.Numero
                                      ) ProcessosLista
                                  )
                                  AND Empresa_acd = PaiEFilho.Empresa  
                                  AND Obra_acd = PaiEFilho.Obra 
                              ) TabAcrescimo
                              CROSS APPLY (
                                  SELECT COALESCE(SUM(Valor_acd), 0) AS ValorDesconto
                                  FROM AcrescDesc_Proc
                                  WHERE Tipo_acd = 1 
                                  AND NumProc_acd IN (
                                      SELECT NumProc 
                                      FROM (
                                          SELECT PaiEFilho.Numero AS NumProc
                                          UNION ALL
                                          SELECT NumProc_prvinc 
                                          FROM ProcVinc 
                                          WHERE Empresa_PrVinc = PaiEFilho.Empresa
                                            AND Obra_PrVinc = PaiEFilho.Obra
                                            AND NumProc_PrVinc = PaiEFilho.Numero
                                          UNION ALL
                                          SELECT NumProcVinc_prvinc 
                                          FROM ProcVinc 
                                          WHERE Empresa_PrVinc = PaiEFilho.Empresa
                                            AND Obra_PrVinc = PaiEFilho.Obra
                                            AND NumProc_PrVinc = PaiEFilho.Numero
                                          UNION ALL
                                          SELECT NumProc_prvinc 
                                          FROM ProcVinc 
                                          WHERE Empresa_PrVinc = PaiEFilho.Empresa
                                            AND Obra_PrVinc = PaiEFilho.Obra
                                            AND NumProcVinc_prvinc = PaiEFilho.Numero
                                      ) ProcessosLista
                                  )
                                  AND Empresa_acd = PaiEFilho.Empresa  
                                  AND Obra_acd = PaiEFilho.Obra 
                                  {0}
                              ) TabDesconto", If(modoDesconto > -1, $"AND Modo_acd = {modoDesconto}", "")))

            ' One row per key tuple, because CROSS APPLY over an aggregate always yields exactly
            ' one row.
            AcrescDescProc.loadDefaultView(strQuery.ToString)
            Return AcrescDescProc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds a process of type code 26 for the given quotation whose DadosProcParam row has
    ''' Frete_ProcPar = 0. It returns 0 when there is none, and otherwise the Num_Proc of the first
    ''' row loaded.
    ''' </summary>
    Public Function BuscarProcessoPrincipalServico(Empresa As PrmEmpresa, Obra As PrmObra, Cotacao As PrmNumCot) As PrmNumProcesso
        Dim procService As New ProcVinc
        Dim strQuery As New StringBuilder
        Try
            strQuery.AppendFormat(String.Format("SELECT TipoProc_dproc AS Tipodoc_proc, NumProc_dproc AS Num_Proc FROM vwDadosProc 
                                INNER JOIN DadosProcParam ON Empresa_dproc = Empresa_ProcPar 
                                AND Obra_dproc = Obra_ProcPar 
                                AND NumProc_dproc = NumProc_ProcPar
                                WHERE Empresa_dproc = {0} 
                                AND Obra_dproc = '{1}' 
                                AND NumCot_dproc = {2}
                                AND TipoProc_dproc = 26 
                                AND Frete_ProcPar = 0", Empresa, Replace(Obra, "'", "''"), Cotacao))
            procService.loadDefaultView(strQuery.ToString)

            If procService.RowCount = 0 Then
                Return 0
            Else
                Return procService.GetColumn("Num_Proc")
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
