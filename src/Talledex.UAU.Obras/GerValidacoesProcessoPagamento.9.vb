' Records an acréscimo/desconto entry on a payment process parcel and runs every dependent update
' inside the thread's shared transaction, rolling back and returning on the first failed
' ResultadoExecucao. GravarAcrescimoDesconto adjusts advances, handles month closing, writes the
' entry through Dados_AcresDesc or Altera_AcresDesc, spreads it over parcels and refreshes
' payment-date appropriation before it commits. For linked process types it resolves a parent
' process from ProcVinc through BuscaProcPaiAd and works on that parent.
' ValidarProcessoApropDataPagamentoCorreto checks cost against disbursement by payment date
' through ValidarCustoDesembolsoDoProcessoDataPgto, attempts one correction on failure and reports
' the recheck.
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Dal.Interfaces.Service.DML
Imports Talledex.UAU.Obras.MobileIntegration.Utilitarios
Imports UAUADODB

Partial Public Class GerValidacoesProcessoPagamento
    ''' <summary>
    ''' The whole operation runs on one transaction: each step whose ResultadoExecucao fails rolls
    ''' back and returns that result at once, any exception rolls back and is rethrown, and the
    ''' commit happens only after the last check passes.
    ''' </summary>
    Public Function GravarAcrescimoDesconto(ByVal codigoEmpresa As Integer,
                                            ByVal codigoObraProc As String,
                                            ByVal numeroProcesso As Integer,
                                            ByVal numeroParcela As Integer,
                                            ByVal valorAcresDesc As Double,
                                            ByVal valorAcresDescUpdate As Double,
                                            ByVal tipoAcresDesc As Byte,
                                            ByVal tipo As Byte,
                                            ByVal inserindo As Boolean,
                                            ByVal excluirComMesFechado As Boolean,
                                            ByVal descricaoAcresDesc As String,
                                            ByVal capAcresDesc As String,
                                            ByVal dataAcresDesc As String,
                                            ByVal codigoMedicao As Integer,
                                            ByVal historicoContabil As String,
                                            ByVal FrmtQTDE As String,
                                            ByVal FrmtTOTAL As String,
                                            ByVal usuario As String,
                                            ByVal tipoCalculo As Byte,
                                            ByVal tipoProcesso As Byte,
                                            ByVal moedaAtiva As String,
                                            ByVal dataParcela As String,
                                            ByVal possuiMesObrafechado As Boolean,
                                            ByVal numeroAcresDesc As Integer) As ResultadoExecucao


        ' Fetched before the Try so that the Catch block can still roll back whatever transaction
        ' this thread has open.
        Dim transactionMgr As UAU.DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()

        Try
            Dim validaPermissao As New UAU.Comp.Seguranca.ValidadePermissao
            Dim geraPermissao As New UAU.Comp.GerPermissoes
            Dim resultadoExecucao As New Comp.ResultadoExecucao
            Dim sqlClientEntity As New DAL.SqlClientEntity
            Dim sqlString As New System.Text.StringBuilder
            Dim recordSet As UAUADODB.Recordset
            Dim qtdeinserir As Double = 0
            Dim geraFechamentoMes As New GerFechamentoMes
            Dim gerVolta As New UAU.Comp.GerVolta
            Dim gerProcessoPagamento As New UAU.Comp.GerProcessoPagamento
            Dim gerPlanejamentoObra As New GerPlanejamentoObra
            Dim gerSiAprov As New GerSiAprov
            Dim gerApropriacaoDataPagamento As New ApropriacaoDataPagamento
            Dim ParcelaExcluida As Boolean = False
            Dim numeroParcelaExcluida As Integer = 0
            Dim numeroProcessoPai As Integer = 0
            Dim mensagem As String = ""

            ' This first validation runs before the transaction begins and cannot abort the
            ' method; a failure only clears dataParcela, which is later passed to
            ' DistribuirAcrescDescParcela. Its result is overwritten by the steps that follow.
            resultadoExecucao = ValidarProcessoApropDataPagamentoCorreto(codigoEmpresa, codigoObraProc, numeroProcesso, FrmtQTDE, FrmtTOTAL, usuario)
            If Not resultadoExecucao.Sucesso Then dataParcela = ""

            ' Everything from here on shares the transaction, so each later rollback also undoes
            ' the delete and the writes to the entry.
            transactionMgr.BeginTransaction()

            ' When inserting an entry of type 2, 3 or 4, existing rows of that same type for this
            ' parcel are deleted first, so the insert replaces the earlier value and does not add
            ' a second row next to it.
            If (tipoAcresDesc = 2 Or tipoAcresDesc = 3 Or tipoAcresDesc = 4) And inserindo Then

                AtualizaValAcrescItemProcSI(codigoEmpresa, codigoObraProc, numeroProcesso, numeroParcela, valorAcresDesc, tipoAcresDesc, usuario)

                ' Only the obra code is text, and its single quotes are doubled before it goes
                ' into the literal; the other values are numeric.
                sqlString.Append(String.Format(" DELETE FROM AcrescDesc_Proc 
                                      WHERE  Empresa_acd = {0}
                                        AND Obra_acd = '{1}' 
                                        AND NumProc_acd = {2}
                                        AND NumParc_acd = {3}
                                        AND TipoAcrescDesc_acd = {4}",
                                               codigoEmpresa,
                                                Replace(codigoObraProc, "'", "''"),
                                               numeroProcesso,
                                               numeroParcela,
                                               tipoAcresDesc))
                sqlClientEntity.ExecuteSql(sqlString.ToString)

            End If

            ' For type 2 only, the sign of the value sets the direction: tipo 1 with +50 becomes
            ' tipo 0, and tipo 0 with -50 becomes tipo 1. A value whose sign already matches tipo
            ' leaves it unchanged.
            If tipo = 1 And tipoAcresDesc = 2 And valorAcresDesc > 0 Then
                tipo = 0
            ElseIf tipo = 0 And tipoAcresDesc = 2 And valorAcresDesc < 0 Then
                tipo = 1
            End If

            ' After the direction is settled, the amount is made positive for every type, so
            ' downstream calls see a magnitude and read the direction from tipo alone.
            If valorAcresDesc < 0 Then
                valorAcresDesc = -valorAcresDesc
            End If

            ' qtdeinserir is the change applied to the advance: an insert uses the full value, and
            ' an update uses new minus previous. Updating from 100 to 80 gives -20, and an
            ' unchanged value gives 0.
            If Not inserindo Then
                If valorAcresDesc <> valorAcresDescUpdate Then
                    qtdeinserir = valorAcresDesc - valorAcresDescUpdate
                Else
                    qtdeinserir = 0
                End If
            Else
                qtdeinserir = valorAcresDesc
            End If

            ' The advance is adjusted only when the amount actually changes, so an update that
            ' alters only text fields leaves the advance untouched.
            If qtdeinserir <> 0 Then
                resultadoExecucao = gerProcessoPagamento.AjustaProcAdiant_DescAcres(codigoEmpresa,
                                                                                    codigoObraProc,
                                                                                    numeroProcesso,
                                                                                    qtdeinserir,
                                                                                    tipo,
                                                                                    usuario)
                If Not resultadoExecucao.Sucesso Then
                    transactionMgr.RollbackTransaction()
                    Return resultadoExecucao
                End If
            End If

            ' Without excluirComMesFechado, the process's month closing is removed under the
            ' "Acrescimo / Desconto" label. The same geraFechamentoMes instance is reused later,
            ' when FechaMesAutomatico reads its ListSIMesReaberto.
            If Not excluirComMesFechado Then

                geraFechamentoMes.usuario = usuario

                resultadoExecucao = geraFechamentoMes.ExcluiFechamentoMes(geraFechamentoMes.MontarParamsFechamento(codigoEmpresa,
                                                                                                            codigoObraProc,
                                                                                                            numeroProcesso,
                                                                                                            "Acrescimo / Desconto",
                                                                                                            usuario))
                If Not resultadoExecucao.Sucesso Then
                    transactionMgr.RollbackTransaction()
                    Return resultadoExecucao
                End If
            End If

            ' With excluirComMesFechado, a closed month for the process's SI leads to a planning
            ' check for cost reversal. A pass sets ParcelaExcluida, which is forwarded to the
            ' write methods, and a fail aborts with a message. If no closed month is found,
            ' nothing here runs and ParcelaExcluida stays False.
            If excluirComMesFechado Then
                resultadoExecucao = gerVolta.VerificarSeExisteMesFechadoParaSIDoProcesso(codigoEmpresa,
                                                                                         codigoObraProc,
                                                                                         numeroProcesso)
                If resultadoExecucao.Sucesso Then
                    resultadoExecucao = gerPlanejamentoObra.ValidarCompInsParaEstornoDeCusto(codigoEmpresa,
                                                                                         codigoObraProc,
                                                                                         numeroProcesso,
                                                                                         usuario)
                    If resultadoExecucao.Sucesso Then
                        ParcelaExcluida = True
                    Else
                        transactionMgr.RollbackTransaction()
                        resultadoExecucao.AddMensagem("Não será possível incluir/alterar o Acrescimo/Desconto porque a Empresa/Obra esta parametrizada para controlar estorno de custo do planejamento e não existe mais mês planejado para SI do insumo")
                        Return resultadoExecucao
                    End If
                End If
            End If

            'CENTRALIZA INSERT E UPDATE DO ACRESCIMO.DESCONTO NO PROCESSO
            If inserindo Then
                ' The insert path rounds the value to two decimals and runs the trimmed
                ' description through ValidaDescricao. Carriage returns are stripped from the
                ' accounting history. numeroParcelaExcluida is never reassigned in this method, so
                ' 0 is passed.
                resultadoExecucao = Dados_AcresDesc(codigoEmpresa,
                                                       codigoObraProc,
                                                       numeroProcesso,
                                                       numeroParcela,
                                                       tipo,
                                                       0,
                                                       UAU.Comp.MetodosGerais.ArredN(valorAcresDesc, 2),
                                                       UAU.Comp.MetodosGerais.ValidaDescricao(Trim(descricaoAcresDesc)),
                                                       capAcresDesc,
                                                       0,
                                                       0,
                                                       0,
                                                       codigoMedicao,
                                                       False,
                                                       historicoContabil.Replace(Chr(013), "").Replace(Chr(013) & Chr(010), ""),
                                                       False,
                                                       ParcelaExcluida,
                                                       tipoAcresDesc,
                                                       False,
                                                       dataAcresDesc,
                                                       0,
                                                       numeroParcelaExcluida,
                                                       tipoCalculo:=tipoCalculo,
                                                       usuario:=usuario)

                If Not resultadoExecucao.Sucesso Then
                    transactionMgr.RollbackTransaction()
                    Return resultadoExecucao
                End If

            Else

                ' The update path passes both the new and the previous value, together with
                ' numeroAcresDesc to identify the entry. The value is not rounded here the way it
                ' is on insert.
                resultadoExecucao = Altera_AcresDesc(codigoEmpresa,
                                              codigoObraProc,
                                              numeroProcesso,
                                              numeroParcela,
                                              usuario,
                                              numeroAcresDesc,
                                              tipo,
                                              0,
                                              valorAcresDesc,
                                              valorAcresDescUpdate,
                                              descricaoAcresDesc,
                                              capAcresDesc,
                                              historicoContabil.Replace(Chr(013), "").Replace(Chr(013) & Chr(010), ""),
                                              dataAcresDesc,
                                              ParcelaExcluida,
                                              tipoAcresDesc,
                                              numeroParcelaExcluida,
                                              tipoCalculo)

                If Not resultadoExecucao.Sucesso Then
                    transactionMgr.RollbackTransaction()
                    Return resultadoExecucao
                End If
            End If

            ' Runs after the entry row is written so that the parcel's acréscimo/desconto totals
            ' reflect the new or changed value.
            gerProcessoPagamento.AtualizaAcresDescEmParcProc(codigoEmpresa,
                                                                codigoObraProc,
                                                                numeroProcesso,
                                                                numeroParcela)

            ' Type 3 processes work on their parent as returned by BuscaProcPaiAd. When no link
            ' exists, that function returns "0", which converts to 0.
            If tipoProcesso = 3 Then
                numeroProcessoPai = UAU.Comp.MetodosGerais.Dbl(BuscaProcPaiAd(codigoEmpresa, codigoObraProc, numeroProcesso))
            End If

            ' Type 4 processes take the parent from the first ProcVinc row that names this process
            ' as the linked one. With no row, numeroProcessoPai stays 0.
            If tipoProcesso = 4 Then
                sqlString.Clear()
                sqlString.Append(String.Format(" SELECT NumProc_prvinc FROM ProcVinc 
                                        WHERE Empresa_prvinc = {0}
                                        And Obra_prvinc = '{1}'
                                        And NumProcVinc_prvinc = {2}", codigoEmpresa, Replace(codigoObraProc, "'", "''"), numeroProcesso))

                recordSet = sqlClientEntity.LoadSqlRecordset(sqlString.ToString)

                If Not recordSet.EOF Then
                    numeroProcessoPai = UAU.Comp.MetodosGerais.Dbl(recordSet.Fields("NumProc_prvinc").Value)
                End If
            End If

            ' The distribution targets the parent for types 3 and 4 and the process itself
            ' otherwise. The original process number goes in the last argument, so both numbers
            ' are available to it.
            resultadoExecucao = DistribuirAcrescDescParcela(codigoEmpresa,
                                                              codigoObraProc,
                                                              If(tipoProcesso = 3 Or tipoProcesso = 4, numeroProcessoPai, numeroProcesso),
                                                              moedaAtiva,
                                                              usuario,
                                                              tipo,
                                                              valorAcresDesc,
                                                              valorAcresDescUpdate,
                                                              dataParcela,
                                                              numeroParcela,
                                                              True,
                                                              numeroProcesso)
            ' A failed distribution undoes all earlier writes in this call, including the advance
            ' adjustment and the month-closing removal.
            If Not resultadoExecucao.Sucesso Then
                transactionMgr.RollbackTransaction()
                Return resultadoExecucao

            End If


            ' Payment-date appropriation is rebuilt on the same target process and then validated
            ' again. Unlike the first validation before the transaction, a failure here rolls
            ' everything back.
            gerApropriacaoDataPagamento.AtualizarAcrescDescApropDataPagamento(codigoEmpresa,
                                                                                codigoObraProc,
                                                                                If(tipoProcesso = 3 Or tipoProcesso = 4, numeroProcessoPai, numeroProcesso),
                                                                                moedaAtiva,
                                                                                usuario)
            resultadoExecucao = ValidarProcessoApropDataPagamentoCorreto(codigoEmpresa, codigoObraProc, If(tipoProcesso = 3 Or tipoProcesso = 4, numeroProcessoPai, numeroProcesso), FrmtQTDE, FrmtTOTAL, usuario)
            If Not resultadoExecucao.Sucesso Then
                transactionMgr.RollbackTransaction()
                Return resultadoExecucao
            End If

            ' Only type 0 entries are checked against the invoice total. The returned message gets
            ' a prefix saying the acréscimo cannot be included or altered.
            If tipoAcresDesc = 0 Then
                resultadoExecucao = gerProcessoPagamento.ValidarTotalProcessoComTotalNotaFiscal(
                                                                                        codigoEmpresa,
                                                                                        codigoObraProc,
                                                                                        numeroProcesso,
                                                                                        0,
                                                                                        numeroParcela)
                If Not resultadoExecucao.Sucesso Then
                    transactionMgr.RollbackTransaction()
                    resultadoExecucao.Mensagem = "Não será possível incluir/alterar o acréscimo!" & _
                                                 vbCrLf & vbCrLf & resultadoExecucao.Mensagem
                    Return resultadoExecucao
                End If
            End If

            ' Months are reclosed automatically only when the caller reports a closed month and
            ' the user has the OBVOLTAAUTOMATICO permission. Without the permission this step is
            ' skipped and the transaction still commits.
            If possuiMesObrafechado Then
                If geraPermissao.UsuarioPossuiPermissao(usuario, codigoEmpresa, codigoObraProc, "OBVOLTAAUTOMATICO", Comp.EnumPermissaoUAU.Permitir).TemPermissao Then

                    resultadoExecucao = geraFechamentoMes.FechaMesAutomatico(geraFechamentoMes.ListSIMesReaberto, FrmtTOTAL)

                    If Not resultadoExecucao.Sucesso Then
                        transactionMgr.RollbackTransaction()
                        resultadoExecucao.Mensagem = "Ao tentar refechar o mês automaticamente não foi possível, desfazendo toda a ação." & _
                                         vbCrLf & vbCrLf & resultadoExecucao.Mensagem
                        Return resultadoExecucao
                    End If

                End If
            End If

            ' Type 0 entries also pass the obra value limit check. On failure, the text placed in
            ' mensagem becomes the returned message and Sucesso is forced to False.
            If tipoAcresDesc = 0 Then

                If UAUObras.VerificarValorLimiteObra(codigoEmpresa, codigoObraProc, 1, 0, usuario, 0, 0, True, mensagem) = False Then

                    transactionMgr.RollbackTransaction()
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = mensagem
                    Return resultadoExecucao

                End If

            End If

            ' Reached only after every check passes; the result returned is the last one assigned
            ' above.
            transactionMgr.CommitTransaction()

            Return resultadoExecucao
        Catch ex As Exception
            ' Rolls back on any exception and rethrows with Throw, which keeps the original stack
            ' trace.
            transactionMgr.RollbackTransaction()
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Picks which process to validate from the origin type: type 4 is skipped as a success, type 3
    ''' uses its parent from ProcVinc, and any other type, or a type 3 with no parent, uses the
    ''' process itself. A failed validation triggers one correction attempt, and the method returns
    ''' the result of the second validation.
    ''' </summary>
    Public Function ValidarProcessoApropDataPagamentoCorreto(
                                                        ByVal codigoEmpresa As Integer,
                                                        ByVal codigoObraProc As String,
                                                        ByVal numeroProcesso As Integer,
                                                        ByVal FrmtQTDE As String,
                                                        ByVal FrmtTOTAL As String,
                                                        ByVal usuario As String) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim tipoOrigemProc As Integer = 0
            Dim gerProcessoPagamento As New UAU.Comp.GerProcessoPagamento
            Dim processoPai As Integer = 0
            Dim gerApropriacaoDataPagamento As New ApropriacaoDataPagamento

            ' Starting at success means the early return for origin type 4 reports success without
            ' running any check.
            resultadoExecucao.Sucesso = True

            ' Obtém o tipo de origem do processo
            tipoOrigemProc = gerProcessoPagamento.ConsultaTipoOrigemProcessoPagamentoPorChave(codigoEmpresa, codigoObraProc, numeroProcesso)

            If tipoOrigemProc = 4 Then Return resultadoExecucao

            If tipoOrigemProc = 3 Then
                processoPai = UAU.Comp.MetodosGerais.Dbl(BuscaProcPaiAd(codigoEmpresa, codigoObraProc, numeroProcesso))
            End If

            ' A process that is not type 3, or that has no link row, falls back to its own number,
            ' so validation always targets a real process.
            If processoPai = 0 Then
                processoPai = numeroProcesso
            End If


            resultadoExecucao = ValidarCustoDesembolsoDoProcessoDataPgto(codigoEmpresa, codigoObraProc, processoPai, 0)

            If Not resultadoExecucao.Sucesso Then
                ' The correction receives the failure message from the first validation. The
                ' recheck that follows decides the result, so an unsuccessful correction still
                ' returns a failure.
                gerApropriacaoDataPagamento.CorrigirCustoDiferenteDesembolsoDataPgtoProcOrdemServico(codigoEmpresa, codigoObraProc, processoPai, FrmtQTDE, FrmtTOTAL, usuario, resultadoExecucao.Mensagem)
                resultadoExecucao = ValidarCustoDesembolsoDoProcessoDataPgto(codigoEmpresa, codigoObraProc, processoPai, 0)

                If resultadoExecucao.Sucesso Then

                End If

                Return resultadoExecucao

            End If

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' numeroProcesso is a string placed inside an IN clause, so it can hold one number or a
    ''' comma-separated list. The result is "0" when no link row matches, otherwise the parent
    ''' numbers joined by ", ". For example, rows with parents 12 and 15 give "12, 15".
    ''' </summary>
    Public Function BuscaProcPaiAd(ByVal codigoEmpresa As Long,
               ByVal codigoObraProc As String,
               ByVal numeroProcesso As String) As String

        Try
            Dim procPai As String = "0"

            Dim sqlClientEntity As New DAL.SqlClientEntity
            Dim recordSet As UAUADODB.Recordset
            Dim sqlString As New System.Text.StringBuilder

            ' GROUP BY over all four selected columns collapses repeated link rows, so each parent
            ' appears only once per linked process.
            sqlString.Append(String.Format(" Select Empresa_prvinc, Obra_prvinc, NumProc_prvinc, NumProcVinc_prvinc 
                                 From ProcVinc Where Empresa_prvinc = {0}
                                 And Obra_prvinc = '{1}'
                                 And NumProcVinc_PrVinc in ({2})
                                 GROUP BY Empresa_prvinc, Obra_prvinc, NumProc_prvinc, NumProcVinc_prvinc ", codigoEmpresa, Replace(codigoObraProc, "'", "''"), numeroProcesso))

            recordSet = sqlClientEntity.LoadSqlRecordset(sqlString.ToString)

            While Not recordSet.EOF

                ' The first row replaces the initial "0", and each later row is appended after a
                ' comma and a space.
                procPai = If(procPai <> "0", procPai & ", " & recordSet.Fields("NumProc_prvinc").Value, recordSet.Fields("NumProc_prvinc").Value)

                recordSet.MoveNext()

            End While

            Return procPai

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs CorrigeDiferencaDecimalVinculoItemProc before each
    ''' ValidarCustoDesembolsoDataPgtoProcesso call, always on the same process. When processoNovo
    ''' is above 0 and the first process passes, the new process is corrected and validated too, and
    ''' its result replaces the first one. processoVinculado is forwarded unchanged to both calls.
    ''' </summary>
    Public Function ValidarCustoDesembolsoDoProcessoDataPgto(
                                                ByVal codigoEmpresa As Long,
                                                ByVal codigoObraProc As String,
                                                ByVal numeroProcesso As String,
                                                ByVal processoNovo As Integer,
                                                Optional ByVal processoVinculado As Boolean = False) As ResultadoExecucao

        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim gerProcessoPagamento As New UAU.Comp.GerProcessoPagamento

            ' The decimal correction runs first so that the validation right after it sees the
            ' corrected link values.
            CorrigeDiferencaDecimalVinculoItemProc(codigoEmpresa, codigoObraProc, numeroProcesso)

            resultadoExecucao = gerProcessoPagamento.ValidarCustoDesembolsoDataPgtoProcesso(
                                                                                    codigoEmpresa,
                                                                                    codigoObraProc,
                                                                                    numeroProcesso,
                                                                                    processoVinculado)
            ' A failure on the first process is returned as is, and the new process is then
            ' neither corrected nor validated.
            If resultadoExecucao.Sucesso And processoNovo > 0 Then

                CorrigeDiferencaDecimalVinculoItemProc(codigoEmpresa, codigoObraProc, processoNovo)

                resultadoExecucao = gerProcessoPagamento.ValidarCustoDesembolsoDataPgtoProcesso(
                                                                                    codigoEmpresa,
                                                                                    codigoObraProc,
                                                                                    processoNovo,
                                                                                    processoVinculado)
            End If

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
