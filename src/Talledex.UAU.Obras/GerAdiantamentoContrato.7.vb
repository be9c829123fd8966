' Finds the purchase processes that can be tied to a contract's advance payment through direct
' billing, and rebuilds those links. One function builds the SQL that lists candidate processes.
' The other walks a process together with its parent and child processes. For each one it fills
' the session temp tables #siadiant and #siprocesso from the contract's planning items. It then
' validates the advance against measurements and calls VincularProcFaturamentoDireto. Values are
' embedded as SQL literals, with apostrophes doubled either inline or through EscaparAspasSql.
Imports Talledex.UAU.Comp.MetodosGerais
Imports System.Data
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports System.Math
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json
Imports Talledex.UAU.CalculoParcelas.Services
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Reports.Services
Imports Talledex.Services.Relatorios.Obras.ReportViewer.Interfaces
Imports Talledex.Services.Relatorios.Obras.ReportViewer.Services
Imports Talledex.UAU.Helpers.Sistema.UAUInfra

Imports EnumerableItemProcSI = System.Collections.Generic.IEnumerable(Of Talledex.UAU.Repositorio.ItemProcSI)
Imports System.Collections.Generic
Imports Talledex.UAU.TeldeLin.BLL


Partial Public Class GerAdiantamentoContrato

    ''' <summary>
    ''' Returns SQL text only, without running it. The first branch sums open parcels
    ''' (StatusParc_Proc &lt;&gt; 2) as value plus surcharge minus discount. The second branch sums
    ''' paid amounts from ContasPagas. Both branches drop processes tied to a measurement (CodMed 0
    ''' or NULL), processes with an excluded document type, and any process whose items include at
    ''' least one composition: the OUTER APPLY finds one, so Cod_comp is not NULL.
    ''' </summary>
    Public Function RetornarSQLProcessosParaFaturamentoContrato(ByVal empresa As Short, ByVal obra As String, Optional contrato As Integer = 0) As String

        'Variáveis 
        Dim sSQL As String
        ' Document types listed here are excluded through NOT IN in both branches of the query.
        Dim sTiposDocs As String
        Dim sbComando As New System.Text.StringBuilder

        Dim objComp As New GerContratos
        Dim PermiteProcUtilizaLimitControleAdiantContrato As Boolean

        Try


            '23/08/2005: Retirado o tipo 11-Fatura devido a alteração no processo de medição
            'Tipo 1 - Contrato - Tipo 11 - Fatura  - Tipo 13 - Aditivo de Contato
            sTiposDocs = "4, 5, 6, 7, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26"

            '10/01/2006 - inclusão do tipo de documento nesta rotina somente 
            'para mostrar os processos nos quais o item é considerado "CONTROLE DE ESTOQUE"
            PermiteProcUtilizaLimitControleAdiantContrato = objComp.PermiteProcessoControlaEstParaAdiantContrato(empresa, contrato)
            ' Unless the contract allows stock-controlled processes, types 0 and 2 are also
            ' excluded. For example, the list becomes "0, 2, 4, 5, ...". When contrato is left at
            ' its default of 0, that 0 is what gets passed to the permission check.
            If Not PermiteProcUtilizaLimitControleAdiantContrato Then
                sTiposDocs = "0, 2, " & sTiposDocs
            End If

            '31/01/2014 Chamado 23386
            sbComando.Append(String.Format(" SELECT Parc_Proc.Num_Proc as NumProc, Cod_Pes, Nome_Pes, Cpf_Pes,
                      SUM(Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc - Parc_Proc.descParc_Proc) AS ValorProc,
                      Dados_Proc.NumCot_Proc as NumCot
                      FROM Parc_Proc INNER JOIN Dados_Proc
                      ON Parc_Proc.Empresa_proc = Dados_Proc.Empresa_proc
                      AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_Proc
                      AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc
                      INNER JOIN Pessoas ON Cod_Pes = Dados_Proc.CodForn_Proc
                      OUTER APPLY(SELECT TOP 1 c.Cod_comp 
                                    FROM Itens_Proc AS ip 
                                INNER JOIN Composicoes AS c 
                                     ON c.Cod_comp = ip.CodInsProc_Item 
                                   WHERE ip.Empresa_Item = Parc_Proc.Empresa_Proc And ip.ObraProc_Item = Parc_Proc.Obra_Proc And ip.NumProc_Item = Parc_Proc.Num_Proc ) AS Composicoes 
                      WHERE Dados_Proc.Empresa_proc = {0}
                      AND Dados_Proc.Obra_Proc = '{1}'
                      AND Dados_Proc.TipoDoc_Proc NOT IN ({2})
                      AND StatusParc_Proc <> 2
                      AND ISNULL(Dados_Proc.CodMed_Proc,0) = 0 AND Cod_comp IS NULL
               GROUP BY Cod_Pes, Nome_Pes, Cpf_Pes, Parc_Proc.Num_Proc, Dados_Proc.NumCot_Proc 
                UNION ALL
                     SELECT NumProc_Pag as NumProc, Cod_Pes, Nome_Pes, Cpf_Pes,
                      SUM(ValorProc_Pag) AS ValorProc, NumCot_Pag as NumCot
                      FROM ContasPagas
                      INNER JOIN Pessoas ON Cod_Pes = CodForn_Pag
                      OUTER APPLY(SELECT TOP 1 c.Cod_comp 
                                    FROM Itens_Proc AS ip 
                                INNER JOIN Composicoes AS c 
                                     ON c.Cod_comp = ip.CodInsProc_Item 
                                  WHERE ip.Empresa_item = ContasPagas.Empresa_pag AND ip.ObraProc_Item = ContasPagas.ObraProc_Pag AND ip.NumProc_Item = ContasPagas.NumProc_Pag) AS Composicoes 
                      WHERE Empresa_pag = {3}
                      AND ObraProc_Pag = '{4}'
                      AND TipoProc_Pag NOT IN ({5})
                      AND ISNULL(CodMed_Pag,0) = 0 AND Cod_comp IS NULL
                 GROUP BY Cod_Pes, Nome_Pes, Cpf_Pes, NumProc_Pag, NumCot_Pag", empresa, Replace(obra, "'", "''"), sTiposDocs, empresa, Replace(obra, "'", "''"), sTiposDocs))

            ' Because of UNION ALL, a process that has both open and paid parcels can appear as
            ' two rows with the same NumProc, each with its own partial ValorProc.
            sSQL = sbComando.ToString()
            Return sSQL

        Catch ex As Exception

            ' Rethrows the original exception unchanged, so the caller sees the original stack
            ' trace.
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Rebuilds the direct-billing advance link for a process and every process in its parent/child
    ''' family. Processes are skipped when the contract has no planning record, or when the process
    ''' is already advanced under another contract, or when it has no advance for this contract. A
    ''' failed link stops the loop and returns that result. Otherwise Sucesso is True, even if
    ''' nothing was linked.
    ''' </summary>
    Public Function CorrigirVinculosFaturamentoDiretoProcesso(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer, ByVal processo As Integer) As Comp.ResultadoExecucao
        Dim oEntity As New SqlClientEntity()
        Dim sSQL As String
        Dim Rs As UAUADODB.Recordset
        Dim RsItens As UAUADODB.Recordset

        Dim GeradoresNaoAutorizados As String
        Dim TextoAutTotal As String
        Dim TextoAutParcial As String

        Dim i As Integer
        Dim RsContratoPL As UAUADODB.Recordset
        Dim RS_Adiantamento As UAUADODB.Recordset
        Dim RS_AdiantamentoCont As UAUADODB.Recordset
        Dim ValorAdiantamentoContratoPl As Double
        Dim TipoDoc As Integer
        Dim ValorAdiantamentoAprov As Double
        Dim valorA_vincular As Double
        Dim ValorAdiantamentoVinc As Double
        Dim ValorAdiantamentoCont As Double
        Dim ValorResto As Double
        Dim ChaveInsCont As String = ""
        Dim sListaGeradores As String = ""
        Dim ItemProc As New Repositorio.ItemProcSI
        Dim ExisteDadosGeradores As Boolean
        Dim ItemProcCompleto As Repositorio.ItemProcSI
        Dim CodContratoPL As Integer
        Dim mes As Date
        ' Filled later with every row of #siadiant, so the measurement validation sees the same
        ' temp-table data that was built for the current process.
        Dim Rs_SIAD As New UAUADODB.Recordset


        Dim res As New Comp.ResultadoExecucao
        Dim oCompSI As New GerSiAprov

        Try
            ' BuscarProcessoPaiEFilhos returns a comma-separated list of process numbers, and each
            ' entry must parse as an integer. The list is handled from the highest number to the
            ' lowest.
            Dim listaNumProcesso As List(Of Integer) = oCompSI.BuscarProcessoPaiEFilhos(empresa, obra, processo).Split(","c).
                Select(Function(x) Integer.Parse(x)).OrderByDescending(Function(x) x).ToList

            ' The accumulators and the merge key are reset for each process, so the leftover from
            ' rounding and the row grouping never carry over from the previous process.
            For Each NumProc In listaNumProcesso
                ValorAdiantamentoCont = 0
                ValorResto = 0
                ChaveInsCont = ""
                ' Called before any insert into #siadiant or #siprocesso, once per process, so
                ' each process is built on the temp tables prepared here.
                CriarTabTempVinculoFatDireto()

                ' This check and the next one use only empresa, obra and contrato, so they give
                ' the same answer for every process in the list.
                sSQL = " SELECT Empresa_ContPL " & _
                       "   FROM ContratoPL  " & _
                       "  WHERE Empresa_ContPL  = " & empresa & _
                       "    AND Obra_ContPL = '" & Replace(obra, "'", "''") & "' " & _
                       "    AND CodCont_ContPl = " & contrato

                Rs = oEntity.LoadSqlRecordset(sSQL)

                If Rs.EOF Then
                    Continue For
                End If

                If VerificaAdiantParaProcessoPaiOuVinculado(empresa, obra, contrato) Then
                    Continue For
                End If

                'Procura por um contrato anterior associado ao processo
                sSQL = " SELECT *   " & _
                       "   FROM AdiantamentoContrato " & _
                       "  WHERE Empresa_adcont = " & empresa & _
                       "    AND Obra_adcont = '" & Replace(obra, "'", "''") & "' " & _
                       "    AND NumProc_adcont = " & NumProc & _
                       "    AND Contrato_adcont <> " & contrato

                ' If any row links this process to an advance under a different contract, the
                ' process is left alone.
                Rs = oEntity.LoadSqlRecordset(sSQL)

                'Se não foi vincular adiantamento a processo de pagamento de contrato através de faturametno direto em outro contrato prossegue
                If Not Rs.EOF Then
                    Continue For
                End If

                ' MAX with COALESCE always returns exactly one row, so both reads below are safe.
                ' When the process is missing from vwDadosProc, TipoDoc and CodContratoPL both
                ' come out as 0.
                sSQL = String.Format("SELECT coalesce(max(TipoProc_dproc),0) TipoDoc_Proc , coalesce(max(Contrato_dproc),0) Contrato_dproc
                       FROM vwDadosProc WHERE Empresa_dproc = {0} 
                        AND Obra_dproc = '{1}' 
                        AND NumProc_dproc = {2} ", empresa, Replace(obra, "'", "''"), NumProc)

                Rs = oEntity.LoadSqlRecordset(sSQL)
                TipoDoc = Rs.Fields("TipoDoc_Proc").Value
                CodContratoPL = Rs.Fields("Contrato_dproc").Value
                ' The rows from this SQL drive everything that follows: one row per planning item
                ' to link, with VALOR, the insumo/service/item keys, the month and the SI
                ' balances.
                sSQL = RetornaSqlVincAdiantContrato(empresa, obra, NumProc, contrato, TipoDoc, False, True)

                Rs = oEntity.LoadSqlRecordset(sSQL)

                'Procura por um adiantamento para o processo e contrato
                sSQL = " SELECT *  " & _
                       "   FROM AdiantamentoContrato " & _
                       "  WHERE Empresa_adcont = " & empresa & _
                       "    AND Obra_adcont = '" & Replace(obra, "'", "''") & "' " & _
                       "    AND NumProc_adcont = " & NumProc & _
                       "    AND Contrato_adcont = " & contrato

                ' Holds the advance record for this process under this contract. Total_AdCont is
                ' the amount the inserted rows are reconciled to.
                Rs_Adiantamento = oEntity.LoadSqlRecordset(sSQL)

                ' Nothing is built or linked unless there are item rows and an advance exists.
                ' With either one missing, the process is simply skipped.
                If Rs.EOF = False And Rs_Adiantamento.EOF = False Then
                    ValorAdiantamentoContratoPl = FormatNumber(Rs_Adiantamento.Fields("Total_AdCont").Value, 2)
                    ' For type 3 processes, Valor_AdCont is used as a percentage applied to each
                    ' row. Every other type uses 100%, meaning the full row value.
                    ValorAdiantamentoVinc = If(TipoDoc = 3, Dbl(Rs_Adiantamento.Fields("Valor_AdCont").Value), 100)

                    While Not Rs.EOF
                        ' Each row is rounded to 2 decimals before it is summed. Comparing this
                        ' sum with the advance total shows the rounding gap.
                        ValorAdiantamentoCont = ValorAdiantamentoCont + FormatNumber((Rs.Fields("VALOR").Value * (ValorAdiantamentoVinc / 100)), 2)

                        ' On the last row, the gap between the advance total and the summed rows
                        ' goes into ValorResto, which is then added only to that row. Example: a
                        ' total of 100.00 with three rows of 33.333 sums to 99.99, so ValorResto
                        ' is 0.01 and the last row is stored as 33.34.
                        If Rs.AbsolutePosition = Rs.RecordCount Then
                            ValorResto = ValorAdiantamentoContratoPl - ValorAdiantamentoCont
                        End If

                        ' The key is insumo|service|planning item|SI item. A row whose key matches
                        ' the previous row adds to the existing #siadiant line instead of
                        ' inserting a new one. Matching rows that are not adjacent each get their
                        ' own line.
                        If ChaveInsCont <> Rs.Fields("Ins_contpl").Value & "|" & Rs.Fields("Serv_contpl").Value & "|" & Rs.Fields("Item_contpl").Value & "|" & Rs.Fields("Item_itsi").Value Then
                            sSQL = "INSERT INTO #siadiant(ins_tmp, descrins_tmp, unid_tmp, valor_tmp, serv_tmp, descrserv_tmp, itempl_tmp " & _
                                   "                     ,contrato_tmp, produto_tmp, itemcont_tmp, codservmatcont_tmp, descrcont_tmp " & _
                                   "                     ,unidcont_tmp, mes_tmp, saldo_tmp, totalvincitem_tmp, totalaprovsi_tmp, numchaveadsi_tmp) "

                            ' When Num_AdSi is empty or null, 0 is stored. Dates go through
                            ' FormatarDataBD, and numbers go through Str so they are written with
                            ' a period as the decimal separator.
                            sSQL = sSQL & String.Format("Values(
                         '{0}'
                         , '{1}'
                         , '{2}' 
                         ,  {3}
                         , '{4}'
                         , '{5}'
                         , '{6}'
                         , {7}
                         , {8}
                         , {9}
                         , '{10}'
                         , '{11}'
                         , '{12}'
                         ,  {13}
                         ,  {14}
                         ,  {15}
                         ,  {16}
                         ,  '{17}' )", EscaparAspasSql(Rs.Fields("Ins_contpl").Value),
                                        EscaparAspasSql(Rs.Fields("DescInsPl_Des").Value),
                                        EscaparAspasSql(Rs.Fields("Unid_ins").Value),
                                        Str(FormatNumber(Rs.Fields("VALOR").Value + ValorResto, 2)),
                                        EscaparAspasSql(Rs.Fields("Serv_contpl").Value),
                                        EscaparAspasSql(Rs.Fields("DescCompPl_Des").Value),
                                        EscaparAspasSql(Rs.Fields("Item_contpl").Value),
                                        Rs.Fields("Contrato_contpl").Value,
                                        Rs.Fields("Produto_contpl").Value,
                                        Dbl(Rs.Fields("Item_ItSi").Value),
                                        EscaparAspasSql(Rs.Fields("Serv_itens").Value),
                                        EscaparAspasSql(Rs.Fields("Descr_itens").Value),
                                        EscaparAspasSql(Rs.Fields("Unid_itens").Value),
                                        FormatarDataBD(Rs.Fields("mes").Value, False),
                                        Str(Rs.Fields("SaldoSiItem").Value),
                                        Str(Rs.Fields("ValorVincSiItem").Value),
                                        Str(Rs.Fields("ValorAprovSiItem").Value),
                                        EscaparAspasSql(IIf(Rs.Fields("Num_AdSi").Value & "" = "", 0, Rs.Fields("Num_AdSi").Value)))
                        Else
                            ' The WHERE clause rebuilds the same pipe-joined key from the
                            ' temp-table columns, so it must match ChaveInsCont exactly for the
                            ' amount to be added.
                            sSQL = "UPDATE #siadiant " & _
                                   "  SET valor_tmp = valor_tmp + " & Str(FormatNumber(Rs.Fields("VALOR").Value + ValorResto, 2)) & _
                                   " WHERE ins_tmp + '|' +  serv_tmp + '|' + itempl_tmp + '|' + CAST(itemcont_tmp AS VARCHAR(10)) = '" & EscaparAspasSql(ChaveInsCont) & "'"
                        End If

                        ' This must run before the #siprocesso insert, which looks up this
                        ' #siadiant row's id.
                        oEntity.ExecuteSql(sSQL)

                        sSQL = ""
                        ' For types other than 3, the generator list is the raw INSUMOPROC value.
                        ' For type 3, it is the extracted code followed by a space and the item
                        ' description. sSQL is briefly reused here to hold that description.
                        If TipoDoc <> 3 Then
                            sListaGeradores = Rs.Fields("INSUMOPROC").Value
                        Else
                            sSQL = New Comp.GerProcessoPagamento().ConsultarDescricaoItensProcesso(empresa, obra, NumProc, Comp.MetodosGerais.SeparaCodigo(Rs.Fields("INSUMOPROC").Value, ""), CodContratoPL, 3, 0)
                            sListaGeradores = Comp.MetodosGerais.SeparaCodigo(Rs.Fields("INSUMOPROC").Value, "") & " " & sSQL
                        End If


                        ' Each source row also becomes one #siprocesso line with tipo 2. The total
                        ' and the amount to deduct are the same rounded value, including
                        ' ValorResto on the last row.
                        sSQL = "INSERT INTO #siprocesso (insproc_tmp, ins_tmp, descrins_tmp, unid_tmp, total_tmp, valabater_tmp, serv_tmp, " & _
                                                          " descrserv_tmp, itempl_tmp, contrato_tmp, produto_tmp, mes_tmp, tipo_tmp, idsiad_tmp) "

                        ' idsiad_tmp is found by insumo, service, planning item and SI item. If
                        ' more than one #siadiant row matches, the scalar subquery fails.
                        sSQL = sSQL & String.Format("Values(
                      '{0}'
                      , '{1}'
                      , '{2}'
                      , '{3}'
                           , {4}
                           , {5}
                      ,  '{6}'
                      , '{7}'
                      , '{8}'
                      , '{9}'
                      , '{10}'
                      , {11}
                      ,2
                      , (SELECT id_tmp FROM #siadiant WHERE ins_tmp = '{12}' AND serv_tmp = '{13}' AND itempl_tmp = '{14}' AND itemcont_tmp = '{15}'))",
                                        EscaparAspasSql(sListaGeradores),
                                        EscaparAspasSql(Rs.Fields("Ins_contpl").Value),
                                        EscaparAspasSql(Rs.Fields("DescInsPl_Des").Value),
                                        EscaparAspasSql(Rs.Fields("Unid_ins").Value),
                                        Str(FormatNumber(Rs.Fields("VALOR").Value + ValorResto, 2)),
                                        Str(FormatNumber(Rs.Fields("VALOR").Value + ValorResto, 2)),
                                        EscaparAspasSql(Rs.Fields("Serv_contpl").Value),
                                        EscaparAspasSql(Rs.Fields("DescCompPl_Des").Value),
                                        EscaparAspasSql(Rs.Fields("Item_contpl").Value),
                                        EscaparAspasSql(Rs.Fields("Contrato_contpl").Value),
                                        EscaparAspasSql(Rs.Fields("Produto_contpl").Value),
                                        FormatarDataBD(Rs.Fields("mes").Value, False),
                                        EscaparAspasSql(Rs.Fields("Ins_contpl").Value),
                                        EscaparAspasSql(Rs.Fields("Serv_contpl").Value),
                                        EscaparAspasSql(Rs.Fields("Item_contpl").Value),
                                        EscaparAspasSql(Rs.Fields("Item_itsi").Value))

                        oEntity.ExecuteSql(sSQL)


                        ' The key is saved only after both inserts, so the next row compares
                        ' against the row just written.
                        ChaveInsCont = Rs.Fields("Ins_contpl").Value & "|" & Rs.Fields("Serv_contpl").Value & "|" & Rs.Fields("Item_contpl").Value & "|" & Rs.Fields("Item_itsi").Value
                        Rs.MoveNext()
                    End While

                    ' The link month comes from the latest PL month: from ItemProcSi for ordinary
                    ' processes, or from ProcVinc where this process is the linked child for type
                    ' 3.
                    If TipoDoc <> 3 Then
                        sSQL = String.Format("SELECT PLMes_itsi
                                                  FROM ItemProcSi 
                                                 WHERE Empresa_itsi = {0}
                                                   AND Obra_itsi = '{1}'
                                                   AND NumProc_itsi = {2} 
                                                ORDER BY PLMes_itsi DESC ", empresa, Replace(obra, "'", "''"), NumProc)

                        Rs = oEntity.LoadSqlRecordset(sSQL)
                    Else
                        sSQL = String.Format("SELECT PLMes_PrVinc AS PLMes_itsi, NumProc_prvinc
                                                  FROM ProcVinc 
                                                 WHERE Empresa_PrVinc = {0}
                                                   AND Obra_PrVinc = '{1}'
                                                   AND NumProcVinc_PrVinc = {2} 
                                                ORDER BY PLMes_PrVinc DESC ", empresa, Replace(obra, "'", "''"), NumProc)

                        Rs = oEntity.LoadSqlRecordset(sSQL)
                    End If

                    ' With no month rows, the current date is used. For type 3, the processo
                    ' parameter is overwritten with the generating process. That new value is
                    ' passed to the link call, and it stays in place for later loop iterations.
                    If Rs.RecordCount <> 0 Then
                        mes = Rs.Fields("PLMes_itsi").Value
                        If TipoDoc = 3 Then
                            processo = Rs.Fields("NumProc_prvinc").Value 'Processo gerador do processo filho
                        End If
                    Else
                        mes = Date.Now
                    End If

                    'Verifica se existe adiantamento de contrato para o processo e contrato selecionado
                    sSQL = String.Format(" SELECT * 
                            FROM AdiantamentoContrato 
                           WHERE Empresa_adcont = {0}
                             AND Obra_adcont = '{1}'
                             AND NumProc_adcont = {2}
                             AND Contrato_adcont = {3} ", empresa, Replace(obra, "'", "''"), NumProc, contrato)

                    ' The advance is read again here, and its Num_AdCont, Valor_AdCont and
                    ' Total_AdCont feed both the validation and the link call.
                    Rs_AdiantamentoCont = oEntity.LoadSqlRecordset(sSQL)
                    If Rs_AdiantamentoCont.RecordCount <> 0 Then

                        Rs_SIAD = oEntity.LoadSqlRecordset("SELECT * FROM #siadiant ")

                        ' The advance is checked against measurements using the #siadiant rows
                        ' just built. If the check fails, this process is silently skipped and the
                        ' loop moves on.
                        If New GerContratos().ValidarValorAdiantamentoEmMedicoes(empresa,
                                                                            obra,
                                                                            contrato,
                                                                            CInt(Rs_AdiantamentoCont.Fields("Num_AdCont").Value),
                                                                            Rs_SIAD).Sucesso Then

                            ' The month is passed as text through CStr. The percentage and total
                            ' come from the advance, the user comes from the security context, and
                            ' the type-3 flag is passed together with the generating process.
                            res = VincularProcFaturamentoDireto(empresa,
                                                        obra,
                                                        NumProc,
                                                        CStr(mes),
                                                        contrato,
                                                        False,
                                                        Rs_AdiantamentoCont.Fields("Num_AdCont").Value,
                                                        CDbl(Rs_AdiantamentoCont.Fields("Valor_AdCont").Value),
                                                        CDbl(Rs_AdiantamentoCont.Fields("Total_AdCont").Value),
                                                        ContextoSeguranca.UsuarioUAU,
                                                        "",
                                                        False,
                                                        False,
                                                        "",
                                                        TipoDoc = 3,
                                                        processo)

                            ' The first failed link returns immediately, so processes later in the
                            ' list are left untouched.
                            If Not res.Sucesso Then
                                Return res
                            End If

                        End If

                    End If

                End If


            Next

            ' Reached when every process was linked, skipped or failed validation, so success here
            ' does not mean that any link was made.
            res.Sucesso = True
            Return res

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Concatenating with an empty string turns Nothing into "" and numbers into text. Apostrophes
    ''' are then doubled so the value can sit inside a SQL string literal.
    ''' </summary>
    Private Shared Function EscaparAspasSql(ByVal valor As Object) As String
        Return (valor & "").Replace("'", "''")
    End Function


End Class
