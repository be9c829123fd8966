' Recalculates the month-end closing's direct labour ("folha") inputs and the charges ("encargos")
' spread over them. ZerarQtdeCompInsFolhaSemAprovacoes zeroes composition inputs of labour items
' that have no approvals, records the plan change history and then clears their pending SIs.
' RecalcularEncargos shares each charge input's approved process value across the compositions
' that consumed the related labour input. It queues every change in one ComandosSQLNoQuery batch
' and runs it once. Only if a FezFolha flag was set does it then generate the SI projection, and
' it always finishes by removing pending charge SIs left at zero.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerFechamentoMes

#Region "Métodos privados"
#Region "Insumos da M.O Direta"

    ''' <summary>
    ''' Rewrites every CompIns row returned for labour inputs without approvals, through
    ''' MontarInsertUpdateCompIns with both quantity arguments at 0 and the row's own price kept.
    ''' The statements are only queued during the loop and run together after it.
    ''' </summary>
    Private Sub ZerarQtdeCompInsFolhaSemAprovacoes(ByVal empresa As Short, ByVal obra As String, ByVal mesFechamento As Date)

        Try
            Dim sql As String = String.Empty
            Dim comandosAposAlteracao As String = ""
            Dim arComandos As New ComandosSQLNoQuery
            Dim rscomp As New GerSi
            Dim PL As New Comp.GerPlanejamento
            Dim Mdo As Recordset = Me.ConsultarInsumosFolhaSemAprovacao(empresa, obra, mesFechamento)
            Do While Not Mdo.EOF
                ' The empty string and False passed last match the plain per-row form;
                ' RecalcularEncargos passes an extra filter and True instead.
                comandosAposAlteracao = MontarInsertUpdateCompIns(Mdo.Fields("Empresa_cins").Value, Mdo.Fields("Obra_cins").Value, Mdo.Fields("Item_cins").Value, Mdo.Fields("Prod_cins").Value, Mdo.Fields("Contrato_cins").Value, Mdo.Fields("Comp_cins").Value, Mdo.Fields("Ins_cins").Value, mesFechamento, 0, 0, Mdo.Fields("preco_cins").Value, True, "", False)
                arComandos.AdicionarComando(comandosAposAlteracao)
                ' Only rows with a non-zero coefficient are queued for the plan history, so an
                ' input that already had coefficient 0 is updated in CompIns but leaves no
                ' ALTERADO_QTDE_CUSTO record.
                If Not Dbl(Mdo.Fields("coef_cins").Value) = 0 Then
                    PL.AddListaPLAlterado(Mdo.Fields("Empresa_cins").Value, Mdo.Fields("Obra_cins").Value, Mdo.Fields("Prod_cins").Value, Mdo.Fields("Contrato_cins").Value, Mdo.Fields("Item_cins").Value, Mdo.Fields("Comp_cins").Value, Mdo.Fields("Ins_cins").Value, mesFechamento, 0,
                                              EnumTipoAlteracaoPlanejamento.ALTERADO_QTDE_CUSTO)

                End If

                Mdo.MoveNext()
            Loop
            ' The batch runs before the history is written and before pending SIs are removed, so
            ' both later steps see the zeroed quantities. If the batch throws, neither runs and
            ' the exception is rethrown to the caller.
            arComandos.ExecutarComandos("CompIns", True, False)
            ' The history is written from the list filled by AddListaPLAlterado in the loop,
            ' tagged with the closing module as its origin.
            PL.GravarHistoricoAlteracaoSIPorLista(OrigemAlteracaoSI.MODULO_FECHAMENTO, 0)
            Me.ExcluirSisPendentesDosInsumosFolha(empresa, obra, mesFechamento)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the codes of the month's labour inputs as one string and hands it to GerSi to
    ''' remove that month's pending SIs for those inputs.
    ''' </summary>
    Private Sub ExcluirSisPendentesDosInsumosFolha(ByVal empresa As Short, ByVal obra As String, ByVal mesFechamento As Date)
        Try
            Dim codigosInsumosFolha As String = String.Empty
            Dim rsComp As New GerSi

            codigosInsumosFolha = Me.RetornarCodigosInsumosFolha(empresa, obra, mesFechamento)
            ' This call gets the month as a day-first "dd/MM/yyyy" string, while the SQL built
            ' further down in this file uses month-first "MM/dd/yyyy".
            rsComp.ExcluirSiPendente(empresa, obra, mesFechamento.ToString("dd/MM/yyyy"), codigosInsumosFolha, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Cálculo de Encargos"
    ''' <summary>
    ''' For each input flagged for charge calculation, builds the list of (composition, product,
    ''' contract, plan item) shares and queues CompIns and InsumoMes updates for each distinct key.
    ''' All statements run as one batch at the end, followed by SI generation when needed and
    ''' removal of zero-value pending charge SIs.
    ''' </summary>
    Private Sub RecalcularEncargos(ByVal empresa As Short, ByVal obra As String, ByVal mesFechamento As Date)
        Try
            Dim insumos As Recordset = New Recordset
            Dim customiz As Recordset
            customiz = New Recordset
            Dim mdoTotalAprovado As New List(Of InsumoFolha)
            Dim mdoAprovado As New List(Of InsumoFolha)
            Dim calculoEncargos As New List(Of ComposicaoFolha)
            Dim siProjecao As New ProjecaoSI
            Dim valortotalinsumoMdo As Double
            Dim ValorTotalEncargos As Double
            Dim sql As String = ""
            Dim comandos As New ComandosSQLNoQuery
            Dim compAnterior, compAtual, prodAnterior, prodAtual, contratoAnterior, contratoAtual, itemPlatual, itemPlAnterior As String
            Dim contador As Int32
            Dim updateInsumoFolha As Boolean
            Dim rsdesconto As New GerSi

            insumos = Me.ConsultarInsumosComCalculoDeEncargo(empresa, obra, mesFechamento)
            ' The two labour lists are loaded only when at least one charge input exists;
            ' otherwise they stay empty and the loop below does not run.
            If insumos.RecordCount <> 0 Then
                mdoTotalAprovado = Me.MontaListaTotalAprovadoInsumosFolha(empresa, obra, mesFechamento)
                mdoAprovado = Me.MontaListaAprovadoInsumosFolha(empresa, obra, mesFechamento)
            End If
            Do While Not insumos.EOF
                calculoEncargos.Clear()
                ' The recordset is chosen by RetornaCalculoEncargo. Its rows carry InsumoPL_des
                ' and Valor, with either the charge input itself or the ordinary labour inputs,
                ' depending on which total is larger.
                customiz = Me.RetornaCalculoEncargo(empresa, obra, mesFechamento, insumos.Fields("Ins_cins").Value)
                Do While Not customiz.EOF
                    ' The approved total of the same labour input, rounded to 2 places.
                    ' FirstOrDefault yields 0 when the input is missing from the list, which the
                    ' next test then skips.
                    valortotalinsumoMdo = CDec(FormatNumber(mdoTotalAprovado.Where(Function(x) x.InsumoPl = customiz.Fields("InsumoPL_des").Value).Select(Function(x) x.Valor).FirstOrDefault(), 2))

                    ' The guard keeps the division below from running with a zero or negative
                    ' total.
                    If CDec(valortotalinsumoMdo) > 0 Then
                        For Each insumosMDO In mdoAprovado.Where(Function(x) x.InsumoPl = customiz.Fields("InsumoPL_des").Value)
                            ' Each approved entry gets the row's value in proportion to its own
                            ' share. Example: entry 250.00 of a 1,000.00 total with row value
                            ' 400.00 gives 250 / 1000 × 400 = 100.00.
                            calculoEncargos.Add(New ComposicaoFolha With {.Composicao = insumosMDO.Servico, .Produto = insumosMDO.Produto, .Contrato = insumosMDO.Contrato,
                                                                          .ItemPl = insumosMDO.ItemPl,
                                                                         .Valor = CDec(CDbl(FormatNumber(insumosMDO.Valor, 2)) / valortotalinsumoMdo) * CDec(FormatNumber(customiz.Fields("Valor").Value, 2))})
                        Next
                    End If
                    customiz.MoveNext()
                Loop

                'Atualiza PL
                sql = Me.MontarInsertUpdateCompIns(empresa, obra, "", 0, 0, "", insumos.Fields("Ins_cins").Value, mesFechamento, -1, -1, 0, True, " AND Encargo_ins = 1  ", True)
                ' This input-wide CompIns statement, limited to charge inputs by the extra filter,
                ' is queued ahead of the per-composition statements built below.
                comandos.AdicionarComando(sql)


                If calculoEncargos.Count <> 0 Then

                    ValorTotalEncargos = 0
                    ' contador starts at 1 while the list is zero-based, so
                    ' calculoEncargos(contador) is the element after the current one; the
                    ' "Anterior" variables hold that following key.
                    contador = 1
                    For Each item In calculoEncargos
                        ValorTotalEncargos = CDec(ValorTotalEncargos) + CDec(item.Valor)
                        compAtual = item.Composicao
                        contratoAtual = item.Contrato
                        prodAtual = item.Produto
                        itemPlatual = item.ItemPl
                        ' On the last element there is no next one, so blanks are used and the key
                        ' always counts as changed.
                        If contador + 1 <= calculoEncargos.Count Then
                            compAnterior = calculoEncargos(contador).Composicao
                            prodAnterior = calculoEncargos(contador).Produto
                            contratoAnterior = calculoEncargos(contador).Contrato
                            itemPlAnterior = calculoEncargos(contador).ItemPl
                        Else
                            compAnterior = ""
                            prodAnterior = ""
                            contratoAnterior = ""
                            itemPlAnterior = ""
                        End If


                        ' A key is handled only on the last item of a run of equal consecutive
                        ' keys. Example with keys A, A, B: item 0 matches item 1 and is skipped,
                        ' item 1 differs from B and is handled, and item 2 is last and is handled.
                        ' A key that repeats after a different key is handled again.
                        If compAtual <> compAnterior Or prodAtual <> prodAnterior Or contratoAtual <> contratoAnterior Or itemPlatual <> itemPlAnterior Then

                            ' Fetches the charge-input rows of this exact key; each returned input
                            ' gets its own CompIns statement.
                            customiz = Me.ConsultarDadosInsumoEncargo(empresa, obra, insumos.Fields("Ins_cins").Value, mesFechamento, itemPlatual, compAtual, prodAtual, contratoAtual)

                            Do While Not customiz.EOF
                                sql = MontarInsertUpdateCompIns(empresa, obra, itemPlatual, prodAtual, contratoAtual, compAtual, customiz.Fields("Ins_cins").Value, mesFechamento, -1, -1, 0, True, " AND Encargo_ins = 1  ", True)

                                comandos.AdicionarComando(sql)
                                'Seta o Fez folha do insumo quando o mesmo está sen calculdo o Encargo.
                                sql = MontarAtualizacaoNovoValorMaoDeObraInsumoMes(empresa, obra, mesFechamento, customiz.Fields("Ins_cins").Value, 1)
                                ' Marks FezFolha = 1 on the month's InsumoMes row of that input.
                                comandos.AdicionarComando(sql)
                                ' Any statement queued here makes the SI projection run after the
                                ' batch.
                                updateInsumoFolha = True
                                customiz.MoveNext()
                            Loop
                        End If


                        contador += 1
                    Next
                End If
                'Atualiza Preço em PL
                sql = MontarInsertUpdateCompIns(empresa, obra, "", 0, 0, "", insumos.Fields("Ins_cins").Value, mesFechamento, 0, -1, -1, True, " AND Preco_cins = 0 AND Encargo_ins = 1 ", True)
                ' Final pass for this input, limited to charge-input rows whose price is still 0.
                ' It is queued whether or not any composition shares were found.
                comandos.AdicionarComando(sql)

                insumos.MoveNext()

            Loop
            ' Every queued statement for all inputs runs here in a single call, so nothing from
            ' the loop reaches the database before this point.
            comandos.ExecutarComandos("CompIns e InsumoMes", True, False)
            ' SI generation runs only after the batch, so it reads the FezFolha flags just
            ' written.
            If updateInsumoFolha Then
                siProjecao.empresa = empresa
                siProjecao.obra = obra
                siProjecao.mes = mesFechamento
                siProjecao.encargo = True
                siProjecao.geraFolha = True
                siProjecao.recalculoEncargo = True
                siProjecao.GerarSI("ROOT",
                                    "R$",
                                    False,
                                    True, False, False)

            End If
            ' Runs even when no SI was generated.
            rsdesconto.ExcluirSiPendenteEncargoZerado(empresa, obra, mesFechamento, True)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Builds, but does not run, an UPDATE setting FezFolha_insM on one InsumoMes row keyed by
    ''' company, project, month and input. Single quotes in the text keys are doubled; the company
    ''' and flag are written unquoted as numbers, and the date text comes from FormatarDataBD.
    ''' </summary>
    Public Function MontarAtualizacaoNovoValorMaoDeObraInsumoMes(ByVal empresa As Short, ByVal obra As String, ByVal mes As Date, ByVal insumo As String, ByVal novoFezFolha As Integer) As String
        Try
            Return String.Format(" UPDATE InsumoMes Set 
                               FezFolha_insM = {0} 
                         WHERE Empresa_insm = {1}
	                       AND Obra_insm = '{2}'
	                       AND Mes_insm = {3}
	                       AND CodIns_insm = '{4}'",
                                novoFezFolha,
                                empresa,
                                Replace(obra, "'", "''"),
                                FormatarDataBD(mes, False),
                                Replace(insumo, "'", "''"))

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Chooses which approved process rows drive the sharing for one charge input by comparing two
    ''' totals for the month.
    ''' </summary>
    Private Function RetornaCalculoEncargo(ByVal empresa As Short, ByVal obra As String, ByVal mesFechamento As Date, ByVal insumo As String) As Recordset

        Try

            Dim orcado As New Recordset
            Dim totalOrcado As Double
            Dim totalDoInsumoTransporte As Double

            totalOrcado = Me.RetornaTotalProcessosSisMaodeObra(empresa, obra, mesFechamento)
            totalDoInsumoTransporte = Me.RetornaTotalProcessosSIsEncargo(empresa, obra, mesFechamento, insumo)

            ' Example: labour total 5,000 and charge-input total 6,000 gives True, so only rows of
            ' this charge input are returned. With a charge total of 3,000 the result is False,
            ' and the rows are those of every non-charge labour input.
            Return Me.ConsultarAprovadoProcSisFolha(empresa, obra, mesFechamento, CDec(totalOrcado) < CDec(totalDoInsumoTransporte), insumo)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the month's approved process value for non-charge labour inputs (Tipo_ins = 1,
    ''' Encargo_ins = 0) of one project.
    ''' </summary>
    Private Function RetornaTotalProcessosSisMaodeObra(ByVal empresa As Short, ByVal obra As String, ByVal mesFechamento As Date) As Double
        Try
            Dim sql As New StringBuilder
            Dim ItemProcSI As New ItemProcSI
            ' The total adds two branches: open parcels (StatusParc_Proc other than 2) times
            ' Porc_itsi, and paid accounts net of additions plus discounts times Porc_itsi. Each
            ' branch is wrapped in COALESCE, so with no rows the outer SUM adds two zeros.
            sql.Append(String.Format("DECLARE @EmpresaPar SMALLINT;
                        SET @EmpresaPar = {0};
                        DECLARE @ObraPar VARCHAR(5);
                        SET @ObraPar = '{1}';
                        DECLARE @MesPar DATETIME;
                        SET @MesPar = '{2}'; 
                        SELECT SUM(Valor)  AS Total
                            FROM  (SELECT COALESCE(SUM((ValorParc_Proc) * Porc_itsi), 0) AS Valor
                                     FROM ItemProcSI
                               INNER JOIN Insumos WITH(NOLOCK)
                                      ON  Insumos.Empresa_ins = ItemProcSI.Empresa_itsi
                                      AND Insumos.Obra_ins = ItemProcSI.Obra_itsi
                                      AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                               INNER JOIN Dados_Proc
                                      ON  Dados_Proc.Empresa_Proc = Empresa_itsi
                                      AND Dados_Proc.Obra_Proc = Obra_itsi
                                      AND Dados_Proc.Num_Proc = NumProc_itsi
                               INNER JOIN Parc_Proc                                      
                                      ON  Parc_Proc.Empresa_Proc = Dados_Proc.Empresa_Proc
                                      AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_Proc
                                      AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc
                                    WHERE Empresa_itsi = @EmpresaPar
                                      AND Tipo_ins = 1
                                      AND PLMes_itsi = @MesPar
                                      AND Obra_itsi = @ObraPar 
                                      AND StatusParc_Proc <> 2
                                      AND Insumos.Encargo_ins = 0
                           UNION ALL
                          SELECT COALESCE(
                                  SUM(
                                      (ValorProc_Pag - AcrescParc_Pag + DescParc_Pag) * Porc_itsi
                                  ),
                                  0
                                 ) AS Valor
                            FROM ItemProcSI
                      INNER JOIN Insumos WITH(NOLOCK)
                             ON  Insumos.Empresa_ins = ItemProcSI.Empresa_itsi
                             AND Insumos.Obra_ins = ItemProcSI.Obra_itsi
                             AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                      INNER JOIN ContasPagas
                             ON  ContasPagas.Empresa_pag = Empresa_itsi
                             AND ContasPagas.ObraProc_Pag = Obra_itsi
                             AND ContasPagas.NumProc_Pag = NumProc_itsi
                           WHERE Empresa_itsi = @EmpresaPar
                             AND Tipo_ins = 1
                             AND PLMes_itsi = @MesPar
                             AND Obra_itsi = @ObraPar 
                             AND Insumos.Encargo_ins = 0
                   )           AS TabAux ", empresa,
                                                Replace(obra, "'", "''"),
                                                mesFechamento.ToString("MM/dd/yyyy")))

            ItemProcSI.loadDefaultView(sql.ToString())
            ' Takes the single Total column of the one-row result and converts it to Double.
            Return CDbl(ItemProcSI.GetColumn("Total"))

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists approved process values per input, process and project for the month, from open
    ''' parcels and paid accounts. With calculoEncargo True, only rows of the given charge input
    ''' (Encargo_ins = 1) are kept; otherwise all non-charge labour inputs (Encargo_ins = 0) are.
    ''' </summary>
    Private Function ConsultarAprovadoProcSisFolha(ByVal empresa As Short,
                                                   ByVal obra As String,
                                                   ByVal mesFechamento As Date,
                                                   ByVal calculoEncargo As Boolean,
                                                   ByVal insumoEncargo As String) As Recordset
        Try


            Dim sql As New StringBuilder
            Dim ItemProcSI As New ItemProcSI
            ' The project is held in a VARCHAR(5) variable, so SQL Server cuts a longer code to
            ' five characters before filtering. The month goes in as a month-first literal.
            sql.Append(String.Format("DECLARE @EmpresaPar SMALLINT;
                        SET @EmpresaPar = {0};
                        DECLARE @ObraPar VARCHAR(5);
                        SET @ObraPar = '{1}';
                        DECLARE @MesPar DATETIME;
                        SET @MesPar = '{2}';
                        SELECT InsumoPL_itsi                      AS InsumoPL_des,
                                SUM((ValorParc_Proc) * Porc_itsi)  AS Valor,
                                NumProc_itsi                       AS NumProc_des,
                                Obra_itsi                          AS Obra_des
                        FROM   ItemProcSI
                                INNER JOIN Insumos WITH(NOLOCK)
                                    ON  Insumos.Empresa_ins = ItemProcSI.Empresa_itsi
                                    AND Insumos.Obra_ins = ItemProcSI.Obra_itsi
                                    AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                                INNER JOIN Dados_Proc
                                    ON  Dados_Proc.Empresa_Proc = Empresa_itsi
                                    AND Dados_Proc.Obra_Proc = Obra_itsi
                                    AND Dados_Proc.Num_Proc = NumProc_itsi
                                INNER JOIN Parc_Proc
                                    ON  Parc_Proc.Empresa_Proc = Dados_Proc.Empresa_Proc
                                    AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_Proc
                                    AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc
                        WHERE  Empresa_itsi = @EmpresaPar
                                AND Tipo_ins = 1
                                AND PLMes_itsi = @MesPar
                                AND Dados_Proc.Obra_Proc = @ObraPar
                                AND StatusParc_Proc <> 2
                                AND Insumos.Encargo_ins = {3} ", empresa,
                                                                  Replace(obra, "'", "''"),
                                                                  mesFechamento.ToString("MM/dd/yyyy"), If(calculoEncargo, 1, 0)))
            ' The input filter must be appended before GROUP BY, so the query is built in pieces;
            ' the same filter is added to the second branch below.
            If calculoEncargo Then
                sql.AppendLine(String.Format(" AND InsumoPL_itsi = '{0}' ", Replace(insumoEncargo, "'", "''")))
            End If
            ' The paid-accounts branch aliases its value as dblValor, but UNION ALL takes column
            ' names from the first SELECT, so callers still read the field as Valor.
            sql.AppendLine(String.Format(" GROUP BY
                                InsumoPL_itsi,
                                NumProc_itsi,
                                Obra_itsi
                        UNION ALL
                        SELECT InsumoPL_itsi  AS InsumoPL_des,
                                SUM(
                                    (ValorProc_Pag - AcrescParc_Pag + DescParc_Pag) * Porc_itsi
                                )              AS dblValor,
                                NumProc_itsi   AS NumProc_des,
                                Obra_itsi      AS Obra_des
                        FROM   ItemProcSI
                                INNER JOIN Insumos WITH(NOLOCK)
                                    ON  Insumos.Empresa_ins = ItemProcSI.Empresa_itsi
                                    AND Insumos.Obra_ins = ItemProcSI.Obra_itsi
                                    AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                                INNER JOIN ContasPagas
                                    ON  ContasPagas.Empresa_pag = Empresa_itsi
                                    AND ContasPagas.ObraProc_Pag = Obra_itsi
                                    AND ContasPagas.NumProc_Pag = NumProc_itsi
                        WHERE  Empresa_itsi = @EmpresaPar
                                AND Tipo_ins = 1
                                AND PLMes_itsi = @MesPar
                                AND ContasPagas.ObraProc_Pag = @ObraPar
                                 AND Insumos.Encargo_ins = {0} ", If(calculoEncargo, 1, 0)))
            If calculoEncargo Then
                sql.AppendLine(String.Format(" AND InsumoPL_itsi = '{0}' ", Replace(insumoEncargo, "'", "''")))
            End If
            sql.AppendLine(" GROUP BY
                                InsumoPL_itsi,
                                NumProc_itsi,
                                Obra_itsi ")

            ItemProcSI.loadDefaultView(sql.ToString())
            ' The rows are returned as an ADODB Recordset that callers walk with EOF and MoveNext.
            Return ItemProcSI.DefaultView

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same two-branch total as RetornaTotalProcessosSisMaodeObra, but only for the given input and
    ''' only when it is a charge input (Encargo_ins = 1).
    ''' </summary>
    Private Function RetornaTotalProcessosSIsEncargo(ByVal empresa As Short,
                                                     ByVal obra As String,
                                                     ByVal mesFechamento As Date,
                                                     ByVal insumoPl As String) As Double
        Try
            Dim sql As New StringBuilder
            Dim ItemProcSI As New ItemProcSI
            ' The input code is held in VARCHAR(10). As with the project, a longer value is cut
            ' before it is compared.
            sql.Append(String.Format("DECLARE @EmpresaPar SMALLINT;
                        SET @EmpresaPar = {0};
                        DECLARE @ObraPar VARCHAR(5);
                        SET @ObraPar = '{1}';
                        DECLARE @MesPar DATETIME;
                        SET @MesPar = '{2}';
                        DECLARE @InsumoPar VARCHAR(10);
                        SET @InsumoPar = '{3}';
                        SELECT SUM(Valor)  AS Total
                            FROM  (SELECT COALESCE(SUM((ValorParc_Proc) * Porc_itsi), 0) AS Valor
                                     FROM ItemProcSI
                               INNER JOIN Insumos WITH(NOLOCK)
                                      ON  Insumos.Empresa_ins = ItemProcSI.Empresa_itsi
                                      AND Insumos.Obra_ins = ItemProcSI.Obra_itsi
                                      AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                               INNER JOIN Dados_Proc
                                      ON  Dados_Proc.Empresa_Proc = Empresa_itsi
                                      AND Dados_Proc.Obra_Proc = Obra_itsi
                                      AND Dados_Proc.Num_Proc = NumProc_itsi
                               INNER JOIN Parc_Proc                                      
                                      ON  Parc_Proc.Empresa_Proc = Dados_Proc.Empresa_Proc
                                      AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_Proc
                                      AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc
                                    WHERE Empresa_itsi = @EmpresaPar
                                      AND Tipo_ins = 1
                                      AND PLMes_itsi = @MesPar
                                      AND Obra_itsi = @ObraPar
                                      AND InsumoPL_itsi = @InsumoPar
                                      AND StatusParc_Proc <> 2
                                      AND Insumos.Encargo_ins = 1
                           UNION ALL
                          SELECT COALESCE(
                                  SUM(
                                      (ValorProc_Pag - AcrescParc_Pag + DescParc_Pag) * Porc_itsi
                                  ),
                                  0
                                 ) AS Valor
                            FROM ItemProcSI
                      INNER JOIN Insumos WITH(NOLOCK)
                             ON  Insumos.Empresa_ins = ItemProcSI.Empresa_itsi
                             AND Insumos.Obra_ins = ItemProcSI.Obra_itsi
                             AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                      INNER JOIN ContasPagas
                             ON  ContasPagas.Empresa_pag = Empresa_itsi
                             AND ContasPagas.ObraProc_Pag = Obra_itsi
                             AND ContasPagas.NumProc_Pag = NumProc_itsi
                           WHERE Empresa_itsi = @EmpresaPar
                             AND Tipo_ins = 1
                             AND PLMes_itsi = @MesPar
                             AND Obra_itsi = @ObraPar
                             AND InsumoPL_itsi = @InsumoPar
                             AND Insumos.Encargo_ins = 1
                   )           AS TabAux ",
              empresa,
              Replace(obra, "'", "''"),
              mesFechamento.ToString("MM/dd/yyyy"),
              Replace(insumoPl, "'", "''")))

            ItemProcSI.loadDefaultView(sql.ToString())
            Return CDbl(ItemProcSI.GetColumn("Total"))

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns the month's approved labour totals into InsumoFolha items of input code and value.
    ''' RecalcularEncargos reads them as the denominator of each share.
    ''' </summary>
    Private Function MontaListaTotalAprovadoInsumosFolha(ByVal empresa As Short,
                                                         ByVal obra As String,
                                                         ByVal mes As Date) As List(Of InsumoFolha)
        Try
            Dim itemProcSis As New ItemProcSI
            Dim insumoFolha As New List(Of InsumoFolha)
            ' The ItemProcSI created above is replaced by the query result; only the first table
            ' of its dataset is read.
            itemProcSis = Me.ConsultarTotalAprovadoInsumosFolhaNoMes(empresa, obra, mes)
            If itemProcSis.RowCount > 0 Then
                insumoFolha = (From item As DataRow In itemProcSis.GetDataSet.Tables(0)
                               Select New InsumoFolha With {.InsumoPl =
                                                                item("InsumoPl_itsi"),
                                                            .Valor =
                                                                item("Valor")}).ToList()
            End If
            ' With no rows the list is returned empty, not Nothing, so the caller's Where and
            ' FirstOrDefault still work and yield 0.
            Return insumoFolha
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
#End Region


End Class
