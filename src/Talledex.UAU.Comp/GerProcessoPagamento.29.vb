' Checks whether a payment process, one of its installments or a linked invoice may be deleted or
' changed, and reads installment and reimbursement data for a process. Each method builds its own
' SQL text inline, escaping single quotes in the work code, and loads it through
' DAL.SqlClientEntity.LoadSqlRecordset or a repository's loadDefaultView. The blocking checks
' return a Portuguese message, with String.Empty meaning the operation may go ahead, so callers
' test the result for emptiness rather than catching exceptions. ExisteHistoricoPat hands each
' patrimony it finds to GerPatrimonio for a further check. No state is shared between methods:
' each call opens its own data objects.
Imports System.Text
Imports GTC = Talledex.Compatibilidade
Imports UAU.Dal.Contracts.Comp

Partial Public Class GerProcessoPagamento

#Region " Métodos Privados "

    ''' <summary>
    ''' Returns a blocking message when the given process installment has a row in AcrescDesc_Proc
    ''' with both Tipo_Acd and Modo_Acd equal to 1, and String.Empty otherwise. All four key parts
    ''' (company, work, process, installment) must match, so a discount linked to a different
    ''' installment of the same process does not block this one.
    ''' </summary>
    Private Function VerificaVinculoRepasseAluguelExcluirProc(ByVal empresa As Integer, obra As String, ByVal processo As Integer, ByVal parcela As Integer) As String


        Try
            Dim sSQL As New StringBuilder()
            Dim obj = New DAL.SqlClientEntity()

            ' Only the work code is text, so it is the only value whose single quotes are doubled;
            ' a Nothing work code leaves an empty literal because of the ?. operator.
            sSQL.Append($" SELECT NumProcFilho_Acd, NumParc_Acd
                           From AcrescDesc_Proc
                           Where NumProc_Acd = {processo}
                           AND Obra_Acd = '{obra?.Replace("'", "''")}'
                           AND Empresa_Acd = {empresa}
                           AND NumParc_Acd = {parcela}
                           AND Tipo_Acd = 1
                           AND Modo_Acd = 1 ")

            Dim rs = obj.LoadSqlRecordset(sSQL.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            ' Only the presence of a row matters, so no field is read.
            If Not rs.EOF Then
                Return $"O processo: {processo} não pode ser excluído, pois é do tipo 'Repasse de Aluguel' e possui desconto vinculado."
            End If

            Return String.Empty

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace;
            ' every method here uses this pattern, so errors reach the caller unchanged.
            Throw
        End Try

    End Function

#End Region

#Region " Métodos Public "

    ''' <summary>
    ''' Decides in two stages whether the process may be deleted, returning String.Empty when it
    ''' may. First, any patrimony history row for the process blocks at once. Otherwise each
    ''' patrimony still pointing at the process is checked. One with a status other than 5 blocks.
    ''' One with status 5 is passed to GerPatrimonio.ExisteTabelasVinculadasPatrimonio, and a
    ''' non-empty answer from it blocks, prefixed with the process number. excluirProcesso is only
    ''' forwarded to that call.
    ''' </summary>
    Public Function ExisteHistoricoPat(empresa As Short, obra As String, processo As Integer, excluirProcesso As Boolean) As String


        Try

            Dim retorno As New ResultadoExecucao()
            Dim rs As UAUADODB.Recordset
            Dim sSQL As New StringBuilder()
            Dim obj As New DAL.SqlClientEntity()
            Dim nRecordCount As Integer = 0
            Dim msg As String = String.Empty

            Dim patrimonio As New GerPatrimonio()
            '0 - montando a consulta de histórico de patrimonio
            sSQL.Append($"SELECT Num_HistPat
                           FROM HistPat
                          WHERE NumProc_HistPat = {processo}
                            AND Obra_HistPat = '{obra?.Replace("'", "''")}'
                            AND Empresa_HistPat = {empresa}")


            '1 - Carregando a consulta de histórico de patrimonio
            rs = obj.LoadSqlRecordset(sSQL.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            '2 - Se a consulta tiver linhas, não permitir a exclusão do processo,
            ' pois quando um patrimonio é vinculado a um processo, um histórico é criado
            If Not rs.EOF Then
                ' The history check wins: when a history row exists the patrimony table is never
                ' queried.
                msg = $"O processo '{processo}' não pode ser excluído, pois existe vinculo no histórico de patrimônio. "
            Else

                '3 - Se não tiver vinculo com o histórico
                '    Montar a consulta de patrimônios vinculados
                sSQL.Clear()
                sSQL.Append($"SELECT Num_Pat,Status_Pat
                               FROM Patrimonio
                              WHERE NumProc_Pat = {processo}
                                AND Obra_Pat = '{obra?.Replace("'", "''")}'
                                AND Empresa_Pat = {empresa}")

                '4 - Carregando os patrimônios
                rs = obj.LoadSqlRecordset(sSQL.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                '5 - Se a consulta tiver linhas
                If Not rs.EOF Then
                    ' The loop is driven by this count rather than by EOF, so it depends on the
                    ' recordset reporting a real row count. A value of 0 skips the loop and
                    ' returns an empty message.
                    nRecordCount = rs.RecordCount

                    ' Example: three patrimonies with statuses 5, 5 and 2. The first two go to
                    ' ExisteTabelasVinculadasPatrimonio; if both return empty, the third returns
                    ' the "not deleted patrimonies" message. With statuses 2 and 5, the first row
                    ' returns at once and the second is never read.
                    While nRecordCount > 0
                        '6 - Se tiver um status diferente de 5 (Excluído) não vai permitir excluir o processo
                        If rs.Fields("Status_Pat").Value <> 5 Then
                            ' The count is reset before each early return. Because of the return
                            ' this has no effect on the loop, but it keeps the count consistent
                            ' with the loop exit.
                            nRecordCount = 0
                            msg = $"O processo '{processo}' não pode ser excluído, pois está vínculado com patrimônios que não foram excluídos."
                            Return msg

                        ElseIf rs.Fields("Status_Pat").Value = 5 Then
                            '7 - Se existir um patrimonio erxcluído vinculado, não vai permitir excluir o processo,
                            ' pois foi excluído com vinculo a um processo
                            msg = patrimonio.ExisteTabelasVinculadasPatrimonio(MetodosGerais.Dbl(rs.Fields("Num_Pat").Value), excluirProcesso)

                            ' The message variable is overwritten by each status-5 check. If every
                            ' check returns empty, the value from the last call is what the method
                            ' returns at the end.
                            If Not String.IsNullOrEmpty(msg) Then
                                nRecordCount = 0
                                msg = $"O processo '{processo}' não pode ser excluído.{vbNewLine}{msg}"
                                Return msg
                            End If

                        End If

                        ' MoveNext runs only while rows remain, so the cursor is never advanced
                        ' past the last counted row.
                        If nRecordCount > 0 Then
                            rs.MoveNext()
                            nRecordCount -= 1
                        End If
                    End While
                End If
            End If

            ' Reached when nothing blocked. This is either the empty initial value or the empty
            ' result of the last patrimony check.
            Return msg


        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds one of five queries that look for an approved administration report linked to an
    ''' invoice or process. The query chosen by tipo is wrapped to fetch company and work
    ''' descriptions. If any row comes back, the method returns the text chosen by tipoMsg plus the
    ''' report's company, work and number, taken from the first row only. tipo and tipoMsg are
    ''' independent, so a caller can pair any query shape with any message. The optional numParc,
    ''' numRel and obraRel are used only by the branches that read them.
    ''' </summary>
    Public Function TemVincConfAdmObra(empresaNota As Integer, numNotaE As Integer, tipoMsg As Byte, tipo As Byte,
                                       obra As String, numProc As Integer, Optional ByVal numParc As Integer = 0,
                                       Optional ByVal numRel As Integer = 0, Optional ByVal obraRel As String = "") As String


        Try
            Dim strSql As New StringBuilder
            Dim msg As String = String.Empty
            Dim strSqlAux As String = String.Empty
            Dim rs As UAUADODB.Recordset
            Dim obj As New DAL.SqlClientEntity()


            Select Case tipo
                ' Looks up invoice numNotaE of company empresaNota in two ways: through the report
                ' stored directly on the invoice, or through report links on the invoice's
                ' processes. Only reports with Aprovado_RelAdmObr = 1 count.
                Case 0

                    strSql.Append($"SELECT RelatorioAdmObra.Num_RelAdmObr,RelatorioAdmObra.Empresa_RelAdmObr,RelatorioAdmObra.Obra_RelAdmObr
                                    FROM NotasFiscaisEnt WITH(NOLOCK)
                                  INNER JOIN RelatorioAdmObra WITH(NOLOCK)
                                     ON NotasFiscaisEnt.Empresa_nfe = RelatorioAdmObra.Empresa_RelAdmObr
                                       AND  NotasFiscaisEnt.ObraRelAdm_nfe = RelatorioAdmObra.Obra_RelAdmObr
                                       AND  NotasFiscaisEnt.NumRelAdm_nfe = RelatorioAdmObra.Num_RelAdmObr
                                  Where NotasFiscaisEnt.Num_nfe = {numNotaE}
                                    AND NotasFiscaisEnt.Empresa_nfe = {empresaNota}
                                    AND  relatorioadmobra.Aprovado_RelAdmObr = 1")
                    strSql.AppendLine($"Union
                                 SELECT Distinct RelatorioAdmObra.Num_RelAdmObr,RelatorioAdmObra.Empresa_RelAdmObr,RelatorioAdmObra.Obra_RelAdmObr FROM NotasFiscaisEnt  
                                  INNER JOIN Notfisc_Proc ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe  
                                        AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe 
                                  INNER JOIN RelAdmObraProc ON RelAdmObraProc.Empresa_RelProc = Notfisc_Proc.Empresa_proc 
                                        AND RelAdmObraProc.ObraProc_RelProc = Notfisc_Proc.Obra_Proc  
                                        AND RelAdmObraProc.NumProc_RelProc = Notfisc_Proc.Num_Proc 
                                        AND RelAdmObraProc.NumParc_RelProc = Notfisc_Proc.NumParc_Proc
                                        AND RelAdmObraProc.NumNfe_RelProc = Notfisc_Proc.NumNfe_Proc 
                                  INNER JOIN RelatorioAdmObra ON RelatorioAdmObra.Empresa_RelAdmObr = RelAdmObraProc.Empresa_RelProc  
                                        AND RelatorioAdmObra.Obra_RelAdmObr = RelAdmObraProc.ObraRelAdm_RelProc 
                                        AND RelatorioAdmObra.Num_RelAdmObr = RelAdmObraProc.NumRelAdm_RelProc 
                                   Where NotasFiscaisEnt.Num_nfe = {numNotaE}
                                     AND NotasFiscaisEnt.Empresa_nfe = {empresaNota}
                                     AND  relatorioadmobra.Aprovado_RelAdmObr = 1")


                ' In this branch numNotaE is compared with Dados_Proc.Num_Proc, so callers pass a
                ' process number in that argument. The work code filters the process, and numProc
                ' is not used.
                Case 1

                    strSql.Append($"SELECT DISTINCT Empresa_RelAdmObr, Obra_RelAdmObr, Num_RelAdmObr
                                    FROM RelatorioAdmObra WITH(NOLOCK)
                                   INNER JOIN NotasFiscaisEnt WITH(NOLOCK)
                                       ON NotasFiscaisEnt.Empresa_nfe = RelatorioAdmObra.Empresa_RelAdmObr
                                       AND NotasFiscaisEnt.ObraRelAdm_nfe = RelatorioAdmObra.Obra_RelAdmObr
                                       AND NotasFiscaisEnt.NumRelAdm_nfe = RelatorioAdmObra.Num_RelAdmObr
                                   INNER JOIN Notfisc_Proc WITH(NOLOCK)
                                       ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe
                                       AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe
                                   INNER JOIN Dados_Proc WITH(NOLOCK)
                                       ON Notfisc_Proc.Empresa_proc = Dados_Proc.Empresa_proc
                                       AND Notfisc_Proc.Num_Proc = Dados_Proc.Num_Proc
                                       AND Notfisc_Proc.Obra_Proc = Dados_Proc.Obra_Proc 
                                   Where Dados_Proc.Empresa_proc = {empresaNota}
                                     AND Dados_Proc.Obra_Proc = '{obra?.Replace("'", "''")}'
                                     AND Dados_Proc.Num_Proc = {numNotaE}
                                     AND RelatorioAdmObra.Aprovado_RelAdmObr = 1")

                    ' A zero installment means all installments of the process; any other value
                    ' narrows the search to that one installment.
                    If numParc <> 0 Then
                        strSql.AppendLine($" AND NumParc_Proc = {numParc}")
                    End If

                Case 2, 3 ' o case 3 é para render uma mensagem mais especifica na hora de remover apenas o vinculo com a NFE
                    strSql.Append("SELECT RelatorioAdmObra.Empresa_RelAdmObr, RelatorioAdmObra.Obra_RelAdmObr, RelatorioAdmObra.Num_RelAdmObr, RelatorioAdmObra.Aprovado_RelAdmObr
                                   From Notfisc_Proc
                                    INNER JOIN RelAdmObraProc WITH(NOLOCK) ON RelAdmObraProc.Empresa_RelProc = Notfisc_Proc.Empresa_proc
                                    AND RelAdmObraProc.ObraProc_RelProc = Notfisc_Proc.Obra_Proc
                                    And RelAdmObraProc.NumProc_RelProc = Notfisc_Proc.Num_Proc
                                    AND RelAdmObraProc.NumParc_RelProc = Notfisc_Proc.NumParc_Proc
                                    And RelAdmObraProc.NumNfe_RelProc = Notfisc_Proc.NumNfe_Proc
                                    INNER JOIN RelatorioAdmObra WITH(NOLOCK) ON RelatorioAdmObra.Empresa_RelAdmObr = RelAdmObraProc.Empresa_RelProc 
                                    And RelatorioAdmObra.Obra_RelAdmObr = RelAdmObraProc.ObraRelAdm_RelProc
                                    AND RelatorioAdmObra.Num_RelAdmObr = RelAdmObraProc.NumRelAdm_RelProc " _
                                )
                    ' tipo 2 searches by the process itself (numProc and optional numParc), and
                    ' also by processes linked to it through RelAdmObraProcVinc. tipo 3 ignores
                    ' the process and searches by the report key numRel/obraRel instead.
                    If tipo = 2 Then
                        strSql.AppendLine($" WHERE Empresa_Proc = {empresaNota}
                                             AND Obra_Proc = '{obra?.Replace("'", "''")}'
                                             AND Num_Proc = {numProc}")
                        If numParc <> 0 Then
                            strSql.AppendLine($" AND NumParc_Proc = {numParc}")
                        End If
                        ' This approval filter belongs to the first SELECT of the UNION. The one
                        ' appended after the If block applies to the second SELECT.
                        strSql.AppendLine(" AND RelatorioAdmObra.Aprovado_RelAdmObr <> 0 ")
                        strSql.AppendLine("UNION")
                        strSql.AppendLine($"SELECT RelatorioAdmObra.Empresa_RelAdmObr, RelatorioAdmObra.Obra_RelAdmObr, RelatorioAdmObra.Num_RelAdmObr, RelatorioAdmObra.Aprovado_RelAdmObr  
                                            FROM RelAdmObraProcVinc 
                                            INNER JOIN RelAdmObraProc ON RelAdmObraProc.Empresa_RelProc = RelAdmObraProcVinc.Empresa_RelProcVinc
                                            And RelAdmObraProc.ObraProc_RelProc = RelAdmObraProcVinc.ObraProc_RelProcVinc
                                            AND RelAdmObraProc.NumProc_RelProc = RelAdmObraProcVinc.NumProc_RelProcVinc 
                                            AND RelAdmObraProc.NumParc_RelProc = RelAdmObraProcVinc.NumParc_RelProcVinc  
                                            AND RelAdmObraProc.NumNfe_RelProc = RelAdmObraProcVinc.NumNfe_RelProcVinc
                                            AND RelAdmObraProc.ObraRelAdm_RelProc = RelAdmObraProcVinc.ObraRelAdm_RelProcVinc
                                            AND RelAdmObraProc.NumRelAdm_RelProc = RelAdmObraProcVinc.NumRelAdm_RelProcVinc
                                            INNER Join Notfisc_Proc WITH(NOLOCK) ON RelAdmObraProc.Empresa_RelProc = Notfisc_Proc.Empresa_proc
                                            AND RelAdmObraProc.ObraProc_RelProc = Notfisc_Proc.Obra_Proc
                                            AND RelAdmObraProc.NumProc_RelProc = Notfisc_Proc.Num_Proc
                                            AND RelAdmObraProc.NumParc_RelProc = Notfisc_Proc.NumParc_Proc
                                            AND RelAdmObraProc.NumNfe_RelProc = Notfisc_Proc.NumNfe_Proc
                                            INNER JOIN RelatorioAdmObra WITH(NOLOCK) ON RelatorioAdmObra.Empresa_RelAdmObr = RelAdmObraProc.Empresa_RelProc
                                            AND RelatorioAdmObra.Obra_RelAdmObr = RelAdmObraProc.ObraRelAdm_RelProc
                                            AND RelatorioAdmObra.Num_RelAdmObr = RelAdmObraProc.NumRelAdm_RelProc
                                          WHERE RelatorioAdmObra.Empresa_RelAdmObr = {empresaNota}
                                            AND Notfisc_Proc.Obra_Proc = '{obra?.Replace("'", "''")}'
                                            AND NumProcVinc_ProcParVinc = {numProc}")
                        If numParc <> 0 Then
                            strSql.AppendLine($" AND NumParcProcVinc_ProcParVinc = {numParc}")
                        End If
                    Else
                        ' The report's work is taken from obraRel, not obra, because the report
                        ' can belong to a different work than the process.
                        strSql.AppendLine($" WHERE RelatorioAdmObra.Empresa_RelAdmObr = {empresaNota}
                                             AND RelatorioAdmObra.Obra_RelAdmObr = '{obraRel?.Replace("'", "''")}'
                                             AND RelatorioAdmObra.Num_RelAdmObr = {numRel}")
                    End If
                    ' For tipo 3 this is the only approval filter. Here any non-zero
                    ' Aprovado_RelAdmObr counts, while branches 0, 1 and 4 accept only 1.
                    strSql.AppendLine(" AND RelatorioAdmObra.Aprovado_RelAdmObr <> 0 ")

                ' Finds the invoices linked to the process (optionally one installment) whose own
                ' report field points to an approved report. NotasFiscaisEnt.* is selected too,
                ' but only the report columns are used by the wrapper.
                Case 4

                    strSql.Append($"SELECT NotasFiscaisEnt.*, Empresa_RelAdmObr, Obra_RelAdmObr,Num_RelAdmObr FROM NotasFiscaisEnt  
                                   INNER JOIN Notfisc_Proc ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe 
                                    AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe 
                                   INNER JOIN RelatorioAdmObra ON RelatorioAdmObra.Empresa_RelAdmObr = NotasFiscaisEnt.Empresa_nfe 
                                    AND RelatorioAdmObra.Obra_RelAdmObr = NotasFiscaisEnt.ObraRelAdm_nfe
                                    AND RelatorioAdmObra.Num_RelAdmObr = NotasFiscaisEnt.NumRelAdm_nfe
                                  WHERE Notfisc_Proc.Empresa_proc = {empresaNota}
                                    AND Notfisc_Proc.Obra_Proc = '{obra?.Replace("'", "''")}'
                                    AND Notfisc_Proc.Num_Proc = {numProc}")

                    If numParc <> 0 Then
                        strSql.AppendLine($" AND Notfisc_Proc.NumParc_Proc = {numParc}")
                    End If

                    strSql.AppendLine(" AND  relatorioadmobra.Aprovado_RelAdmObr = 1 ")

            End Select
            ' Every branch exposes Empresa_RelAdmObr, Obra_RelAdmObr and Num_RelAdmObr, which is
            ' what this wrapper and the message lines read.
            strSqlAux = $"SELECT * from ( {strSql.ToString()}) AS TabMens "

            strSqlAux &= "INNER JOIN (SELECT Empresas.Codigo_emp, Empresas.Desc_emp, Obras.cod_obr, Obras.descr_obr "
            strSqlAux &= "FROM Obras  "
            ' Because these are inner joins, a report whose company or work has no row in
            ' Obras/Empresas drops out, and it then does not block the operation.
            strSqlAux &= "INNER JOIN Empresas ON Empresas.Codigo_emp = Obras.Empresa_obr) AS CodEmp ON TabMens.Empresa_RelAdmObr = CodEmp.Codigo_emp "
            strSqlAux &= "AND TabMens.Obra_RelAdmObr = CodEmp.cod_obr "

            ' EOF on the wrapped query is the only decision point. Any single matching approved
            ' report is enough to block.
            rs = obj.LoadSqlRecordset(strSqlAux, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            If Not rs.EOF Then
                ' A tipoMsg outside 0 to 9 leaves the text empty, so the result holds only the
                ' newline and the report details that follow.
                Select Case tipoMsg
                    Case 0
                        msg = "A nota fiscal de entrada, não pode ser desvinculada do relatório de administração da obra, pois o mesmo encontra-se aprovado."

                    Case 1
                        msg = "Não é possível renegociar a parcela desse processo de pagamento, pois esse processo ou sua nota fiscal pertence a um relatório de administração da obra que encontra-se aprovado."

                    Case 2
                        msg = "Não é possível excluir a nota fiscal de entrada, pois a mesma pertence a um relatório de administração da obra que encontra-se aprovado."

                    Case 3
                        msg = "Não é possível excluir o vinculo entre o processo de pagamento e a nota fiscal, porque a nota fiscal ou seus processos estão vinculados a um relatório de administração da obra que encontra-se aprovado."

                    Case 4
                        msg = "Não é possível incluir ou alterar o processo, pois o mesmo está vinculado a um relatório de administração da obra que encontra-se aprovado."

                    Case 5
                        msg = "Não é possível excluir o processo, pois o mesmo está vinculado a um relatório de administração da obra que encontra-se aprovado."

                    Case 6
                        msg = "Não é possível receber uma quantidade inferior ou superior a quantidade do processo, pois a nota fiscal ou o processo está vinculado a um relatório de administração da obra que encontra-se aprovado."

                    Case 7
                        msg = "Não é possível vincular o produto, pois essa nota está vinculada a um relatório de administração da obra que encontra-se aprovado. "

                    Case 8
                        msg = "Não é possível excluir o processo, pois sua nota fiscal esta vinculada a relatório de administração da obra que encontra-se aprovado."

                    Case 9
                        msg = "Não é possível excluir o processo, pois este é um processo vinculado e a nota fiscal do processo pai esta vinculada a relatório de administração da obra que encontra-se aprovado."

                End Select

                msg &= vbNewLine

                ' The field values are concatenated with &, so a DBNull description would need the
                ' driver's conversion to a string to succeed.
                msg += "Empresa: " & rs.Fields("Empresa_RelAdmObr").Value & " - " & rs.Fields("Desc_Emp").Value & vbNewLine
                msg += "Obra: " & rs.Fields("Obra_RelAdmObr").Value & " - " & rs.Fields("Descr_obr").Value & vbNewLine
                msg += "Relatório: " & rs.Fields("Num_RelAdmObr").Value & vbNewLine

            End If

            Return msg
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts the distinct installment numbers of a process. When incluiContasPagas is True,
    ''' installments with StatusParc_Proc 2 are left out of Parc_Proc and the installments recorded
    ''' in ContasPagas are added instead. Returns 0 when the process has no installments.
    ''' </summary>
    Public Function RetornaQtdeDeParcelasDoProcesso(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal incluiContasPagas As Boolean) As Integer


        Try
            Dim cParc_Proc As New Repositorio.Parc_Proc()
            Dim sSQL As New StringBuilder

            sSQL.Append($" SELECT Empresa, Obra, Processo, COUNT(1) AS NumeroDeParcelas 
                                      FROM (SELECT Empresa_proc AS Empresa, Obra_Proc AS Obra, Num_Proc AS Processo, NumParc_Proc AS Parcela 
                                              FROM Parc_Proc
                                             WHERE Empresa_proc = {empresa}
                                                AND Obra_Proc = '{obra?.Replace("'", "''")}'
                                                AND Num_Proc = {processo}")

            ' This status filter and the UNION below are switched by the same flag, so Parc_Proc
            ' rows with status 2 are replaced by ContasPagas rows rather than counted from both
            ' tables.
            If incluiContasPagas Then
                sSQL.AppendLine(" And StatusParc_Proc <> 2 ")
            End If

            ' The inner GROUP BY keeps one row per installment in each branch, and UNION removes
            ' installments found in both tables. Example: Parc_Proc installments 1 and 2,
            ' ContasPagas installments 2 and 3, union {1,2,3}, count 3.
            sSQL.AppendLine(" GROUP BY Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc ")

            If incluiContasPagas Then
                sSQL.AppendLine($" UNION 
                                    SELECT Empresa_pag AS Empresa, ObraProc_Pag AS Obra, NumProc_Pag AS Processo, NumParc_Pag AS Parcela 
                                    FROM ContasPagas 
                                    WHERE Empresa_pag = {empresa}
                                    AND ObraProc_Pag = '{obra?.Replace("'", "''")}'
                                    AND NumProc_pag = {processo}
                                    GROUP BY Empresa_pag, ObraProc_Pag, NumProc_Pag, NumParc_Pag ")
            End If

            ' Every inner row shares the same company, work and process, so the outer grouping
            ' yields at most one row, holding the count.
            sSQL.AppendLine("  ) TabParcelas 
                            GROUP BY Empresa, Obra, Processo ")

            ' The count is read from the repository's current row after loading, which is why
            ' RowCount is checked first.
            cParc_Proc.loadDefaultView(sSQL.ToString)

            If cParc_Proc.RowCount > 0 Then
                ' The count passes through MetodosGerais.Dbl and is then converted to the Integer
                ' return type.
                Return MetodosGerais.Dbl(cParc_Proc.GetColumn("NumeroDeParcelas"))
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns a repository loaded with every installment (number, document type, payment date) of
    ''' the processes whose DadosProcParam names the given process as reimbursement parent. An empty
    ''' result is returned as a repository with no rows, not as Nothing.
    ''' </summary>
    Public Function RetornarProcessosReembolso(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As Repositorio.Dados_Proc


        Try
            Dim cDados_Proc As New Repositorio.Dados_Proc
            Dim sSql As String

            ' The filter is on the parent columns of DadosProcParam, so the rows describe the
            ' child processes, not the given process itself.
            sSql = $"SELECT Parc_proc.Empresa_proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, NumParc_proc, TipoDoc_proc, DtPagParc_Proc FROM Parc_proc
                                          INNER JOIN Dados_proc
                                             ON Dados_proc.Empresa_proc = Parc_proc.Empresa_proc
                                             And Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc
                                             And Dados_proc.Num_proc = Parc_proc.Num_proc
                                          INNER JOIN DadosProcParam
                                             ON Dados_proc.Empresa_proc = Empresa_procPar
                                             And Dados_proc.Obra_proc = Obra_ProcPar
                                             And Dados_proc.Num_proc = NumProc_procPar
                                          WHERE EmpresaProcPaiReemb_ProcPar = {empresa}
                                             And ObraProcPaiReemb_ProcPar = '{obra?.Replace("'", "''")}'
                                             And NumProcPaiReemb_ProcPar = {processo}"


            ' loadDefaultView runs the query and fills the repository, which the caller then
            ' iterates.
            cDados_Proc.loadDefaultView(sSql)

            Return cDados_Proc

        Catch ex As Exception
            Throw
        End Try

    End Function


#End Region

End Class
