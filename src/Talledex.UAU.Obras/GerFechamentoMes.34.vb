' Closes reopened planning months in bulk. For each SI entry whose StatusVolta is 1, it refreshes
' applied stock items for the month and checks contract links when the process has a measurement
' code. It then regenerates the real composition by input and records each distinct company, work
' and month that succeeded. After the loop, every recorded month has its reopening removed, a
' partial closing written and the closing concluded, and the work's MesReplanejar_obr is cleared.
' Errors from all entries are gathered into one message instead of stopping the loop, so
' successful months are closed even when the overall result reports failure.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio.Extensoes
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class GerFechamentoMes

    'FECHAMENTO EM MASSA

    Public Function FechaMesAutomatico(listaSiReaberta As List(Of SIMesReaberto), FrmtTOTAL As String) As Comp.ResultadoExecucao

        Dim ResultadoFechaMesAutomatico As New Comp.ResultadoExecucao
        Dim ResultadoFechamento As New Comp.ResultadoExecucao
        Dim sqlexec As New Comp.GerEstoque
        Dim GerCont As New GerContratosCOM
        Dim gerCompRealInsumo As New GeracaoComposicaoReal
        ' Holds each company/work/month to close after the loop. The FindIndex check below keeps
        ' it free of duplicates, so a month with many entries is closed once.
        Dim MesesParaExclusaoDeVolta As List(Of Repositorio.VoltaInfo) = New List(Of Repositorio.VoltaInfo)
        Dim GerVolta As New GerVolta

        Dim mensagemErro As String = ""
        ' Holds the month of the last processed entry, so the applied-items reload runs once for
        ' each run of consecutive entries with the same month. Only the month string is compared.
        ' For the month sequence A, A, B, A the reload runs for A, B, then A again.
        Dim Mes As String = ""
        Dim apagar As Boolean = False
        Dim objDadosProc As New Repositorio.Dados_Proc
        Dim objSqlCliEnt As New DAL.SqlClientEntity
        Dim sqlAtualizarObraMesReplanejar As New StringBuilder

        Try

            For Each si In listaSiReaberta

                ' Entries with any other StatusVolta are skipped entirely and leave Mes unchanged.
                If si.StatusVolta = 1 Then

                    If Mes = "" OrElse Mes <> si.InfoItemProcSI.PLMes_itsi Then
                        BuscarItensAplicadosRefechamento(
                            si.InfoItemProcSI.Empresa_itsi,
                            si.InfoItemProcSI.Obra_itsi,
                            si.InfoItemProcSI.PLMes_itsi,
                            si.InfoItemProcSI.NumProc_itsi)
                    End If

                    ' Reset to True for every entry. Only a failed contract check below turns it
                    ' off, which skips composition generation for that entry alone.
                    apagar = True

                    ' Loaded by company, process number and work only to read CodMed_Proc.
                    Dim dp As New Repositorio.Dados_Proc
                    dp.LoadByPrimaryKey(
                    si.InfoItemProcSI.Empresa_itsi,
                    si.InfoItemProcSI.NumProc_itsi,
                    si.InfoItemProcSI.Obra_itsi)

                    ' The contract link check runs only for processes with a positive measurement
                    ' code. Otherwise the entry goes straight to composition generation.
                    If dp.CodMed_Proc > 0 Then
                        ' This variable is overwritten by each call and serves only as the latest
                        ' step's outcome. The returned result is built separately in
                        ' ResultadoFechamento.
                        ResultadoFechaMesAutomatico = GerCont.VerificarVincContratosMesesAbertos(
                                si.InfoItemProcSI.Empresa_itsi,
                                si.InfoItemProcSI.Obra_itsi,
                                si.InfoItemProcSI.PLMes_itsi,
                                FrmtTOTAL,
                                False,
                                False)

                        If Not ResultadoFechaMesAutomatico.Sucesso Then
                            apagar = False
                            ' Contract failures are prefixed with the month as MM/yyyy, so the
                            ' combined message shows which month each error belongs to.
                            mensagemErro &=
                                "Mês:" & Format(si.InfoItemProcSI.PLMes_itsi, "MM/yyyy") & vbCrLf &
                                ResultadoFechaMesAutomatico.Mensagem & vbCrLf & vbCrLf
                        End If

                    End If

                    If apagar Then

                        ' Regenerates the real composition for this single item key. A failure
                        ' here leaves the month out of the closing list, unless another entry of
                        ' the same month succeeds.
                        ResultadoFechaMesAutomatico = gerCompRealInsumo.GerarComposicaoRealPorInsumo(
                            si.InfoItemProcSI.Empresa_itsi,
                            si.InfoItemProcSI.Obra_itsi,
                            si.InfoItemProcSI.Prod_itsi,
                            si.InfoItemProcSI.Contrato_itsi,
                            si.InfoItemProcSI.Item_itsi,
                            si.InfoItemProcSI.Comp_itsi,
                            si.InfoItemProcSI.InsumoPL_itsi,
                            si.InfoItemProcSI.PLMes_itsi,
                            False)

                        If ResultadoFechaMesAutomatico.Sucesso Then

                            ' A result of -1 means this company/work/month is not listed yet. The
                            ' months are compared through CDate, so two texts for the same date
                            ' still match.
                            If MesesParaExclusaoDeVolta.FindIndex(Function(x) x.Empresa_vo = si.InfoItemProcSI.Empresa_itsi And x.Obra_vo = si.InfoItemProcSI.Obra_itsi And CDate(x.Mes_vo) = CDate(si.InfoItemProcSI.PLMes_itsi)) = -1 Then
                                MesesParaExclusaoDeVolta.Add(
                                    New Repositorio.VoltaInfo With {
                                        .Empresa_vo = si.InfoItemProcSI.Empresa_itsi,
                                        .Obra_vo = si.InfoItemProcSI.Obra_itsi,
                                        .Mes_vo = si.InfoItemProcSI.PLMes_itsi})
                            End If

                        Else

                            ' Composition errors are appended without a month header, unlike
                            ' contract errors.
                            mensagemErro &= ResultadoFechaMesAutomatico.Mensagem & vbCrLf & vbCrLf

                        End If

                    End If

                    ' Updated even when the entry failed, so a failed entry still suppresses the
                    ' reload for the next entry of the same month.
                    Mes = si.InfoItemProcSI.PLMes_itsi

                End If

            Next

            ' Order per month: remove the reopening, record the partial closing under the current
            ' UAU user, then conclude the closing.
            For Each volta In MesesParaExclusaoDeVolta
                GerVolta.ExcluirVolta(volta.Empresa_vo, volta.Obra_vo, volta.Mes_vo)
                GravarFechamentoParcial(volta.Empresa_vo, volta.Obra_vo, volta.Mes_vo, Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, 255, volta.Mes_vo)
                ConcluirFechamento(volta.Empresa_vo, volta.Obra_vo, volta.Mes_vo)

                ' Single quotes in the work code are doubled, so a work code A'B is written as
                ' 'A''B' in the statement.
                sqlAtualizarObraMesReplanejar.Append(String.Format(" UPDATE Obras SET MesReplanejar_obr = null WHERE empresa_obr = {0} AND cod_obr = '{1}' ",
                                                                   volta.Empresa_vo,
                                                                   Replace(volta.Obra_vo, "'", "''")))
                objSqlCliEnt.ExecuteSql(sqlAtualizarObraMesReplanejar.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            Next

            ' Starts as success and turns to failure only if any entry added an error message.
            ResultadoFechamento.Sucesso = True

            If Not String.IsNullOrEmpty(mensagemErro) Then
                ResultadoFechamento.Sucesso = False
                ResultadoFechamento.AddMensagem(mensagemErro)
                Return ResultadoFechamento
            End If

            Return ResultadoFechamento

        Catch ex As Exception
            ' Rethrows the same exception with its stack intact. Months already closed in the loop
            ' above stay closed.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads stock data needed to reclose a month. It finds the distinct planning months of SI
    ''' items that are tied to stock-controlled exits and requisitions of mesPL and that belong to
    ''' any process sharing an item key with the given process. Each of those months is then
    ''' refreshed before the temporary stock is filled for mesPL.
    ''' </summary>
    Private Sub BuscarItensAplicadosRefechamento(codigoEmpresa As Integer, codigoObraProc As String, mesPL As String, numeroProcesso As Integer)
        Try
            Dim objeto As New DAL.SqlClientEntity
            Dim Sql As New StringBuilder
            Dim rs As UAUADODB.Recordset
            Dim GerSaida As New Comp.GerSaida
            Dim gerEstoque As New Comp.GerEstoque

            ' Placeholders {0} to {2} pick the given process's item keys, and the derived
            ' Processos table widens the search to every process with the same company, work,
            ' item, product, contract, composition, input and month. {3} to {5} filter exits by
            ' company, requisition month and work.
            Sql.Append(String.Format(" SELECT distinct ItemProcSI.PLMes_itsi  PLMes_itsi
                                  FROM ItemProcSI
                                  INNER JOIN Saida
                                    ON Empresa_itsi = Empresa_sai
                                    AND Obra_itsi = Obra_sai
                                    AND InsumoProc_itsi = Ins_sai
                                    AND NumProc_itsi = NumProc_sai
                                  INNER JOIN ItensRequisicoes
                                    ON Saida.Empresa_sai = ItensRequisicoes.Empresa_ireq 
                                    AND Saida.NumProc_sai = ItensRequisicoes.NumProc_ireq 
                                    AND Saida.NumRequisicao_Sai = ItensRequisicoes.NumRequisicao_ireq 
                                    AND Saida.NumSai_sai = ItensRequisicoes.NumEst_ireq
                                    AND MesPL_ireq = PLMes_itsi 
                                  INNER JOIN Insumos WITH(NOLOCK) 
                                    ON Insumos.Empresa_ins = ItemProcSI.Empresa_itsi
                                    AND Insumos.Obra_ins = ItemProcSI.Obra_itsi
                                    AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                                  INNER JOIN (
                                        SELECT DISTINCT NumProc_itsi AS NumProcesso
                                        FROM (
                                                SELECT Empresa_itsi As EmpresaITSI, Obra_itsi As ObraITSI, Item_itsi As ItemITSI, Prod_itsi As ProdITSI,
                                                    Contrato_itsi As ContratoITSI, Comp_itsi As CompITSI, InsumoPL_itsi As InsumoPLITSI, PLMes_itsi As MesITSI
                                                FROM ItemProcSI
                                                WHERE Empresa_itsi = {0}
                                                    AND Obra_itsi = '{1}'
                                                    AND NumProc_itsi = {2}
                                        ) AS Vinculos
                                        INNER JOIN ItemProcSI ON EmpresaITSI = Empresa_itsi
                                        AND ObraITSI = Obra_itsi
                                        AND ItemITSI = Item_itsi
                                        AND ProdITSI = Prod_itsi
                                        AND ContratoITSI = Contrato_itsi
                                        AND CompITSI = Comp_itsi
                                        AND InsumoPLITSI = InsumoPL_itsi
                                        AND MesITSI = PLMes_itsi) AS Processos ON NumProc_itsi = NumProcesso
                                  WHERE Empresa_sai = {3}
                                   AND MesPL_ireq = {4}
                                   AND Obra_sai = '{5}'
                                   AND ControlaEst_sai = 1
                                 ORDER BY ItemProcSI.PLMes_itsi", codigoEmpresa,
                                                               Replace(codigoObraProc, "'", "''"),
                                                               numeroProcesso,
                                                               codigoEmpresa,
                                                               Comp.MetodosGerais.FormatarDataBD(CDate(mesPL), False),
                                                               Replace(codigoObraProc, "'", "''")))

            rs = objeto.LoadSqlRecordset(Sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            While Not rs.EOF

                ' Applied items are fetched only for months where the SI exit check says one must
                ' be created. The month is passed as MM/yyyy.
                If GerSaida.VerificarNecessidadeCriarSISaida(codigoEmpresa, codigoObraProc, rs.Fields("PLMes_itsi").Value) Then
                    gerEstoque.BuscarItensAplicados(codigoEmpresa, codigoObraProc, Format(rs.Fields("PLMes_itsi").Value, "MM/yyyy"), 0)
                End If

                rs.MoveNext()
            End While


            ' Runs once after the loop, even when the query returned no rows.
            gerEstoque.InserirEstoqueTemp(codigoEmpresa, codigoObraProc, mesPL)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns a formatter for one VALUES tuple of a log insert. The tuple holds company, quoted
    ''' work, month as MM/dd/yyyy, the next log number, type, quoted log text, server time via
    ''' GETDATE() and the error value.
    ''' </summary>
    Private Function ObterStringInsertVoltaLogExecucao() As Func(Of Repositorio.VoltaLogExecucaoInfo, String)

        ' ObterProximoNumeroLog is called each time the lambda runs. Its key is
        ' company|work|MM/yyyy, so rows for the same company, work and month share one numbering
        ' sequence.
        Return Function(x) String.Format("({0},'{1}','{2:MM/dd/yyyy}',{3},{4},'{5}', GETDATE(),{6})",
                                       x.Empresa_vle,
                                       Replace(x.Obra_vle, "'", "''"),
                                       x.Mes_vle,
                                       ObterProximoNumeroLog($"{x.Empresa_vle}|{x.Obra_vle}|{x.Mes_vle:MM/yyyy}"),
                                       x.Tipo_vle,
                                       Replace(x.Log_vle, "'", "''"),
                                       x.LogErro_vle)

    End Function

End Class
