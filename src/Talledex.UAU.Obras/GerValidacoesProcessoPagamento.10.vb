' Reconciles differences between process items and the ItemProcSI links behind them, for normal
' processes, measurement (medição) processes, or both. For each item returned by the process
' query, it compares the item's quantity or total with the figure recorded for its links
' (Qtde_itsi or TotalSI). It then checks that gap against pending requests, approval rules and,
' for measurements, the contract balance. The gap is added to the first link, newest planning
' month first, that passes these checks. Measurement adjustments are collected as text and saved
' through GravarAnexoAjusteItemProcSIMedicao as a comment attached to the payment request, and
' each step reports progress through _EventosAcoesValue.
Imports System.Text
Imports System.Collections.Generic
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Reports.Services

Imports Talledex.UAU.Obras.Eventos

Imports Talledex.UAU.Obras.Relatorios

Partial Public Class GerValidacoesProcessoPagamento

#Region "Eventos"

#End Region

#Region "Correção Diferença ItemProcSI Por Reporocessamento"

    ''' <summary>
    ''' numeroProcesso, mesPlanejamento, codigoContrato and codigoMedicao are passed unchanged to
    ''' the query builders. frmtTotal rounds value differences, and excluirSiSaida deletes the
    ''' item's SiSaida rows before links are adjusted. Exceptions are rethrown, so a failure partway
    ''' leaves the links that were already saved in place.
    ''' </summary>
    Public Sub CorrigeDiferencaDecimalVinculoItemProc(ByVal codigoEmpresa As Short, ByVal codigoObraProc As String, Optional ByVal numeroProcesso As Integer = -1, Optional ByVal mesPlanejamento As String = "", Optional ByVal excluirSiSaida As Boolean = False, Optional ByVal frmtTotal As String = "", Optional ByVal tipoConsulta As Integer = MetodosGerais.TipoConsultaProcesso.Ambos, Optional ByVal codigoContrato As Integer = -1, Optional ByVal codigoMedicao As Integer = -1)

        Try
            Dim objSqlEntity As New Talledex.UAU.DAL.SqlClientEntity
            Dim rsItens, rsRef As UAUADODB.Recordset
            Dim strSql As New Text.StringBuilder
            Dim inclusoItemProcSi As Boolean
            Dim decDiferenca As Decimal = 0D
            Dim gerConversao As New Comp.GerConversaoUnid
            Dim excAproItemProcSi As Boolean = False
            Dim inclusoItemProcPl As Boolean = False
            Dim novoValor As Double = 0
            Dim objGerAprovCom As New Talledex.UAU.Obras.GerSiAprov
            Dim resultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao
            Dim objGerItemProcSiCom As New GerItemProcSI
            Dim objGerItemProcSiRep As New UAU.Repositorio.ItemProcSI
            Dim objGerItemProcSiInfo As New UAU.Repositorio.ItemProcSIInfo
            Dim strSqlProcessoItens As String = ""

            Dim regItensPorMedicao As Integer = 0

            Dim itens_contratos_SI As UAU.Repositorio.ItensContSi = New UAU.Repositorio.ItensContSi()
            Dim sbAjusteMedicao As New Text.StringBuilder
            Dim sbCabecalhoMedicao As New Text.StringBuilder
            Dim processos As New List(Of Integer)

            ' A tipoConsulta of 0 expands into two passes, Normal then Medicao. A value of 1 or 2
            ' is used as a single pass. Any other value leaves the list empty, so the method
            ' returns without doing anything.
            Select Case tipoConsulta
                Case 0
                    processos.Add(MetodosGerais.TipoConsultaProcesso.Normal)
                    processos.Add(MetodosGerais.TipoConsultaProcesso.Medicao)
                Case 1, 2
                    processos.Add(tipoConsulta)
            End Select

            ' Normal runs before Medicao, so the early Exit Sub in the measurement pass never
            ' cancels normal corrections that have already been saved.
            For Each iProcesso As Integer In processos

                _EventosAcoesValue.onExecutarAcao($"Validando processo do tipo {If(iProcesso = MetodosGerais.TipoConsultaProcesso.Normal, "Normal", "Medição")} Empresa: {codigoEmpresa} | Obra: {codigoObraProc} | Processo: {numeroProcesso}")

                Select Case iProcesso

                    Case MetodosGerais.TipoConsultaProcesso.Normal
                        strSqlProcessoItens = ObterConsultaProcessoNormal(codigoEmpresa, codigoObraProc, numeroProcesso, mesPlanejamento)

                    Case MetodosGerais.TipoConsultaProcesso.Medicao
                        strSqlProcessoItens = ObterConsultaMedicaoProcesso(codigoEmpresa, codigoObraProc, numeroProcesso, codigoContrato, codigoMedicao)
                        ' Contract item balances are loaded once per measurement pass. They are
                        ' later filtered per link to cap the adjustment at the remaining Saldo.
                        itens_contratos_SI = (New GerContratos).ConsultarSaldoVinculoItensContrato(codigoEmpresa, codigoObraProc, codigoContrato, False)

                End Select

                rsRef = objSqlEntity.LoadSqlRecordset(strSqlProcessoItens)

                If Not rsRef.EOF Then

                    ' The count is taken from the first row's keys only. If it exceeds one, the
                    ' whole method returns, and no measurement item of this call is touched.
                    If iProcesso = MetodosGerais.TipoConsultaProcesso.Medicao AndAlso (New GerMedicaoCOM).RetornarQtdeRegItemPorMedicaoEmProcesso(rsRef.Fields("Empresa_item").Value, rsRef.Fields("ObraProc_Item").Value, rsRef.Fields("Contrato_proc").Value, rsRef.Fields("CodMed_Proc").Value) > 1 Then
                        Exit Sub
                    End If

                    While Not rsRef.EOF

                        _EventosAcoesValue.onExecutarAcao("Validando as SIs dos itens do processo. Empresa: " & rsRef.Fields("Empresa_item").Value & " | Obra: " & rsRef.Fields("ObraProc_Item").Value & " | Processo: " & rsRef.Fields("NumProc_item").Value & " | Item: " & rsRef.Fields("CodInsProc_item").Value)

                        ' G1G2_Ins = 1 compares quantities rounded to the parameter's decimal
                        ' places, for example QtdeProc_Item 10.50 against Qtde_itsi 10.25 gives
                        ' 0.25. Any other value compares totals formatted with frmtTotal.
                        If rsRef.Fields("G1G2_Ins").Value = 1 Then
                            decDiferenca = FormatarQtdeValor(CDec(rsRef.Fields("QtdeProc_Item").Value) - CDec(rsRef.Fields("Qtde_itsi").Value), rsRef.Fields("CasaDecQtde_ProcPar").Value)
                        Else
                            decDiferenca = MetodosGerais.Dbl(Format(CDec(rsRef.Fields("Total_Item").Value) - CDec(rsRef.Fields("TotalSI").Value), frmtTotal))
                        End If

                        ' Deleting the item's SiSaida rows here happens before any link check, so
                        ' they are removed even when no link ends up adjusted.
                        If excluirSiSaida Then

                            strSql.Clear()
                            strSql.Append(String.Format(" DELETE SiSaida 
                                          WHERE Empresa_sisai = {0}
                                               AND Obra_sisai = '{1}'
                                               And NumProc_sisai = {2}
                                               AND InsumoProc_sisai = '{3}'", rsRef.Fields("Empresa_item").Value, Convert.ToString(rsRef.Fields("ObraProc_Item").Value).Replace("'", "''"), rsRef.Fields("NumProc_item").Value, Convert.ToString(rsRef.Fields("CodInsProc_item").Value).Replace("'", "''")))
                            objSqlEntity.ExecuteSql(strSql.ToString)

                        End If

                        strSql.Clear()
                        ' Links are ordered by planning month, newest first, so the most recent
                        ' month gets the first chance to absorb the difference. Unid_ins supplies
                        ' the planning input's unit for the conversion below.
                        strSql.Append(String.Format(" SELECT ItemProcSI.*, Unid_ins 
                                       FROM ItemProcSI 
                                     INNER JOIN Insumos 
                                         ON  Empresa_ins = ItemProcSI.Empresa_itsi 
                                        AND Obra_ins = ItemProcSI.Obra_itsi 
                                        AND Cod_ins = ItemProcSI.InsumoPL_itsi 
                                      WHERE Empresa_itsi    = {0}
                                        AND Obra_itsi       = '{1}' 
                                        AND NumProc_itsi    = {2}
                                        AND InsumoProc_itsi = '{3}'
                                     ORDER BY PLMes_itsi DESC ", rsRef.Fields("Empresa_item").Value, Convert.ToString(rsRef.Fields("ObraProc_Item").Value).Replace("'", "''"), rsRef.Fields("NumProc_item").Value, Convert.ToString(rsRef.Fields("CodInsProc_item").Value).Replace("'", "''")))
                        rsItens = objSqlEntity.LoadSqlRecordset(strSql.ToString)
                        ' This keeps the item's difference in process units, so every link's
                        ' conversion restarts from the same figure.
                        Dim decDiferencaItem As Decimal = decDiferenca

                        While Not rsItens.EOF

                            _EventosAcoesValue.onExecutarAcao("Corrigindo as SIs dos itens do processo. Empresa: " & rsItens.Fields("Empresa_itsi").Value & " | Obra: " & rsItens.Fields("Obra_itsi").Value & " | Processo: " & rsRef.Fields("NumProc_item").Value & " | Item: " & rsRef.Fields("CodInsProc_item").Value & " | Insumo PL: " & rsItens.Fields("InsumoPL_itsi").Value)

                            inclusoItemProcPl = False

                            ' The quantity difference is converted from the process unit to the
                            ' planning input's unit. If the conversion returns zero, the
                            ' unconverted difference is kept. decDiferenca is overwritten here, but
                            ' each link of the same item starts from the unconverted value.
                            If iProcesso = MetodosGerais.TipoConsultaProcesso.Normal AndAlso rsRef.Fields("G1G2_Ins").Value = 1 Then
                                novoValor = 0
                                decDiferenca = decDiferencaItem

                                gerConversao.Converter(0, decDiferenca, novoValor, rsRef.Fields("UnidProc_Item").Value, rsItens.Fields("Unid_ins").Value)
                                If novoValor <> 0 Then
                                    decDiferenca = novoValor
                                End If
                            End If

                            ' For measurement passes, the G1G2 flag is sent as 0 and the process
                            ' unit as empty, whatever the item's type.
                            resultadoExecucao = VerificaPendenteSIDiferenca(rsItens.Fields("Empresa_itsi").Value, rsItens.Fields("Obra_itsi").Value, rsItens.Fields("Prod_itsi").Value, rsItens.Fields("Contrato_itsi").Value, rsItens.Fields("Item_itsi").Value, rsItens.Fields("Comp_itsi").Value, rsItens.Fields("PLMes_itsi").Value, rsItens.Fields("InsumoPL_itsi").Value, If(iProcesso = MetodosGerais.TipoConsultaProcesso.Normal, rsRef.Fields("G1G2_Ins").Value, 0), If(iProcesso = MetodosGerais.TipoConsultaProcesso.Normal, rsRef.Fields("UnidProc_Item").Value, ""), 0, decDiferenca, "", "")

                            If resultadoExecucao.Sucesso Then
                                resultadoExecucao = New Talledex.UAU.Comp.ResultadoExecucao
                                ' A failed pending check skips the approval call entirely. The
                                ' planning month is passed as a dd/MM/yyyy string.
                                resultadoExecucao = objGerAprovCom.PodeAprovarInsumo(rsItens.Fields("Empresa_itsi").Value, rsItens.Fields("Obra_itsi").Value, rsItens.Fields("Prod_itsi").Value, rsItens.Fields("Contrato_itsi").Value, CDate(rsItens.Fields("PLMes_itsi").Value).ToString("dd/MM/yyyy"), rsItens.Fields("Item_itsi").Value, rsItens.Fields("Comp_itsi").Value, rsItens.Fields("InsumoPL_itsi").Value, decDiferenca, 0)

                                If resultadoExecucao.Sucesso Then

                                    ' The link is reloaded by its full key through GerItemProcSI,
                                    ' which yields an editable info object instead of the
                                    ' recordset row.
                                    objGerItemProcSiRep = objGerItemProcSiCom.ConsultaItemProcSIPorChave(rsItens.Fields("Comp_itsi").Value, rsItens.Fields("Contrato_itsi").Value, rsItens.Fields("Empresa_itsi").Value, rsItens.Fields("InsumoPL_itsi").Value, rsRef.Fields("CodInsProc_item").Value, rsItens.Fields("Item_itsi").Value, rsItens.Fields("NumProc_itsi").Value, rsItens.Fields("Obra_itsi").Value, rsItens.Fields("PLMes_itsi").Value, rsItens.Fields("Prod_itsi").Value)

                                    If objGerItemProcSiRep.RowCount > 0 Then

                                        If iProcesso = MetodosGerais.TipoConsultaProcesso.Medicao Then
                                            ' The filter narrows the balances to the row for this
                                            ' exact link. If no row matches, EOF skips the check.
                                            ' Otherwise a difference of 120 against a Saldo of 100
                                            ' blocks this link, and the loop moves on to the next.
                                            itens_contratos_SI.DefaultView.Filter = " Obra_Itsi = '" & rsItens.Fields("Obra_itsi").Value & "'" & " AND Produto_Itsi = " & rsItens.Fields("Prod_itsi").Value & " AND ContratoPL_Itsi = " & rsItens.Fields("Contrato_itsi").Value & " AND ItemPL_Itsi = '" & rsItens.Fields("Item_itsi").Value & "'" & " AND Serv_Itsi = '" & rsItens.Fields("Comp_itsi").Value & "'" & " AND Ins_Itsi = '" & rsItens.Fields("InsumoPL_itsi").Value & "'" & " AND Serv_itens = '" & rsItens.Fields("InsumoProc_itsi").Value & "'"
                                            If Not itens_contratos_SI.DefaultView.EOF AndAlso decDiferenca > itens_contratos_SI.GetColumn("Saldo") Then
                                                resultadoExecucao.Sucesso = False
                                            End If
                                        End If

                                        If resultadoExecucao.Sucesso Then

                                            objGerItemProcSiInfo = objGerItemProcSiRep.GetInfoData

                                            ' The counter grows for every link that passes all
                                            ' checks, even when the new value turns out not to be
                                            ' positive. It is not reset between items until an
                                            ' attachment is written.
                                            regItensPorMedicao += 1

                                            ' Only normal quantity-based items adjust Qtde_itsi.
                                            ' Every other case, including all measurement links,
                                            ' adds the difference to Preco_itsi. For example, a
                                            ' Preco_itsi of 99.98 plus 0.02 becomes 100.00.
                                            If iProcesso = MetodosGerais.TipoConsultaProcesso.Normal AndAlso rsRef.Fields("G1G2_Ins").Value = 1 Then
                                                objGerItemProcSiInfo.Qtde_itsi += decDiferenca
                                                If objGerItemProcSiInfo.Qtde_itsi > 0 Then
                                                    inclusoItemProcPl = True
                                                End If
                                            Else
                                                objGerItemProcSiInfo.Preco_itsi += decDiferenca
                                                If objGerItemProcSiInfo.Preco_itsi > 0 Then
                                                    inclusoItemProcPl = True
                                                End If
                                            End If

                                            ' A zero or negative result is discarded, so the next,
                                            ' older link is tried with the same difference.
                                            If inclusoItemProcPl Then

                                                objGerItemProcSiCom.GravarItemProcSi(objGerItemProcSiInfo)

                                                If iProcesso = MetodosGerais.TipoConsultaProcesso.Medicao Then

                                                    sbAjusteMedicao.AppendLine(String.Format(" Item processo: {0} ", rsItens.Fields("InsumoProc_itsi").Value))
                                                    sbAjusteMedicao.AppendLine(String.Format(" Vinculo PL: Produto: {0} | Contrato: {1} | Item: {2} | Serviço: {3} - Insumo PL: {4} ", rsItens.Fields("Prod_itsi").Value, rsItens.Fields("Contrato_itsi").Value, rsItens.Fields("Item_itsi").Value, rsItens.Fields("Comp_itsi").Value, rsItens.Fields("InsumoPL_itsi").Value))
                                                    ' Before and after values are rounded to two
                                                    ' decimals for the log. The before value comes from
                                                    ' the original recordset row, not from the edited
                                                    ' info object.
                                                    sbAjusteMedicao.AppendLine(String.Format(" Total SI (Antes) : {0} ", Decimal.Parse(Format(rsItens.Fields("Preco_itsi").Value, "###,###,###,###,##0.00"))))
                                                    sbAjusteMedicao.AppendLine(String.Format(" Total SI (Depois): {0} ", Decimal.Parse(Format(objGerItemProcSiInfo.Preco_itsi, "###,###,###,###,##0.00"))))
                                                    sbAjusteMedicao.AppendLine(String.Format(" Valor Ajuste: {0} ", decDiferenca))
                                                    sbAjusteMedicao.AppendLine(" ")

                                                End If

                                                ' Stopping here ensures the difference is applied to
                                                ' a single link, never split or repeated across
                                                ' links.
                                                Exit While

                                            End If

                                        End If

                                    End If

                                End If

                            End If

                            rsItens.MoveNext()

                        End While

                        ' The attachment is written only when the running count equals this item's
                        ' QtdeRegItemProc and something was logged. For example, with
                        ' QtdeRegItemProc = 3, nothing is saved until three links have passed the
                        ' checks.
                        If iProcesso = MetodosGerais.TipoConsultaProcesso.Medicao AndAlso regItensPorMedicao = rsRef.Fields("QtdeRegItemProc").Value AndAlso sbAjusteMedicao.Length > 0 Then

                            sbCabecalhoMedicao.AppendLine("***** Ajuste Automático de ItemProcSI processo medição *****")
                            sbCabecalhoMedicao.AppendLine(" ")
                            sbCabecalhoMedicao.AppendLine(String.Format("Processo: {0} | Contrato: {1} | Empresa: {2} | Obra: {3} ", rsRef.Fields("NumProc_item").Value, codigoContrato, rsRef.Fields("Empresa_item").Value, rsRef.Fields("ObraProc_Item").Value))
                            sbCabecalhoMedicao.Append(sbAjusteMedicao.ToString)
                            GravarAnexoAjusteItemProcSIMedicao(sbCabecalhoMedicao.ToString, rsRef.Fields("Empresa_item").Value, rsRef.Fields("ObraProc_Item").Value.ToUpper, rsRef.Fields("NumProc_item").Value, Talledex.UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU)
                            ' Resetting all three accumulators starts the next attachment empty.
                            ' Without the reset, earlier adjustments would be written again.
                            regItensPorMedicao = 0
                            sbAjusteMedicao.Clear()
                            sbCabecalhoMedicao.Clear()

                        End If

                        rsRef.MoveNext()

                    End While

                End If

            Next

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Records the measurement adjustment log as an attachment-type comment and links it to the
    ''' process's payment request, using the current time and the given user.
    ''' </summary>
    Public Sub GravarAnexoAjusteItemProcSIMedicao(ByVal mensagemAnexo As String, ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal usuario As String)

        Dim objGerModAtendimento As GerAnexo
        Dim nomeSolicitacao As String

        Try
            objGerModAtendimento = New GerAnexo

            ' The name doubles as the key for the link step, for example processo 15 and obra
            ' "AB01" give "PROCESSO 15-AB01". The caller passes obra in upper case.
            nomeSolicitacao = String.Format("PROCESSO {0}-{1}", processo, obra)
            objGerModAtendimento.InserirComentario(Talledex.UAU.Comp.GerAnexo.TipoComentario.Anexo, nomeSolicitacao, mensagemAnexo, Now, usuario, empresa, Nothing, Talledex.UAU.Comp.GerAnexo.TipoSelecaoComentario.Acao, Nothing)
            ' The link is updated after the comment is inserted and uses the same name and
            ' company, which is passed as text.
            objGerModAtendimento.AtualizarVinculos(Talledex.UAU.Comp.GerAnexo.TipoAnexo.Solicitacao_Pagamento, nomeSolicitacao, CStr(empresa), True)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

End Class
