' Checks whether an entry invoice or payment process is tied to an approved construction
' administration report, and builds a blocking message when it is. TemVincConfAdmObra first picks
' one of five SQL shapes from tipo. It wraps that query in a join that adds company and
' construction-site descriptions and runs it through a Notfisc_Proc DAO. If any row comes back, it
' picks message text by tipoMsg and appends the report's company, site and number. The same
' variable carries the SQL text and then the message text, so the query must be fully built and
' loaded before the message overwrites it.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerFinanceiro

#Region "Cotacoes"

    ''' <resumo>
    ''' Verificar se há algum vinculo com uma administracao da obra que ja foi aprovada
    ''' </resumo>
    Public Function TemVincConfAdmObra(ByVal empresaNota As Short, ByVal numNotaE As Integer, ByVal tipoMsg As Byte, ByVal tipo As Byte, Optional ByVal obra As String = "", Optional ByVal numProc As Integer = 0, Optional ByVal numParc As Integer = 0, Optional ByVal numRel As Integer = 0, Optional ByVal obraRel As String = "") As ResultadoExecucao

        ' Used only to run the ad hoc SQL built below; loadDefaultView takes the whole statement
        ' text, so the Notfisc_Proc type does not restrict which tables are queried.
        Dim DAOAux As New Notfisc_Proc
        ' Declared as Object and reused twice, first for the SQL text and then for the user
        ' message. The & concatenations below rely on late binding to treat it as a string.
        Dim instrucao As Object = String.Empty

        ' Returned untouched when nothing matches; Mensagem and Sucesso are filled only when an
        ' approved report is found.
        Dim result As New ResultadoExecucao

        Try
            ' Doubles single quotes so site codes can sit inside the quoted SQL literals built
            ' below; for example, AB'C becomes AB''C and stays one literal.
            obra = Replace(obra, "'", "''")
            obraRel = Replace(obraRel, "'", "''")

            ' tipo decides what the numeric keys mean. In case 0 they identify an invoice; in
            ' cases 1, 2 and 4 they identify a process (case 1 reads it from numNotaE); in case 3
            ' they identify a report.
            Select Case tipo
                Case 0
                    ' The first UNION branch finds the report the invoice points to directly,
                    ' through its own ObraRelAdm_nfe and NumRelAdm_nfe columns, and keeps only
                    ' reports with approval flag 1.
                    instrucao = "SELECT RelatorioAdmObra.Num_RelAdmObr,RelatorioAdmObra.Empresa_RelAdmObr,RelatorioAdmObra.Obra_RelAdmObr" & vbNewLine &
                            " FROM         NotasFiscaisEnt WITH(NOLOCK)" & vbNewLine &
                            " INNER JOIN RelatorioAdmObra WITH(NOLOCK)" & vbNewLine &
                            "    ON NotasFiscaisEnt.Empresa_nfe = RelatorioAdmObra.Empresa_RelAdmObr " & vbNewLine &
                            "      AND  NotasFiscaisEnt.ObraRelAdm_nfe = RelatorioAdmObra.Obra_RelAdmObr" & vbNewLine &
                            "      AND  NotasFiscaisEnt.NumRelAdm_nfe = RelatorioAdmObra.Num_RelAdmObr" & vbNewLine &
                            " Where NotasFiscaisEnt.Num_nfe = " & numNotaE & vbNewLine &
                            "   AND NotasFiscaisEnt.Empresa_nfe = " & empresaNota & vbNewLine &
                            "   AND  relatorioadmobra.Aprovado_RelAdmObr = 1" & vbNewLine
                    ' UNION without ALL also removes duplicates, so a report reached both directly
                    ' and through a process appears once.
                    instrucao &= "Union" & vbNewLine
                    ' The second branch reaches reports indirectly, going from invoice to its
                    ' processes in Notfisc_Proc and then to RelAdmObraProc on all five shared
                    ' keys.
                    instrucao &= "SELECT Distinct RelatorioAdmObra.Num_RelAdmObr,RelatorioAdmObra.Empresa_RelAdmObr,RelatorioAdmObra.Obra_RelAdmObr FROM NotasFiscaisEnt  " & vbNewLine
                    instrucao &= "INNER JOIN Notfisc_Proc ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe  " & vbNewLine
                    instrucao &= "AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe " & vbNewLine
                    instrucao &= "INNER JOIN RelAdmObraProc ON RelAdmObraProc.Empresa_RelProc = Notfisc_Proc.Empresa_proc  " & vbNewLine
                    instrucao &= "AND RelAdmObraProc.ObraProc_RelProc = Notfisc_Proc.Obra_Proc  " & vbNewLine
                    instrucao &= "AND RelAdmObraProc.NumProc_RelProc = Notfisc_Proc.Num_Proc  " & vbNewLine
                    instrucao &= "AND RelAdmObraProc.NumParc_RelProc = Notfisc_Proc.NumParc_Proc  " & vbNewLine
                    instrucao &= "AND RelAdmObraProc.NumNfe_RelProc = Notfisc_Proc.NumNfe_Proc " & vbNewLine
                    instrucao &= "INNER JOIN RelatorioAdmObra ON RelatorioAdmObra.Empresa_RelAdmObr = RelAdmObraProc.Empresa_RelProc  " & vbNewLine
                    instrucao &= "AND RelatorioAdmObra.Obra_RelAdmObr = RelAdmObraProc.ObraRelAdm_RelProc  " & vbNewLine
                    instrucao &= "AND RelatorioAdmObra.Num_RelAdmObr = RelAdmObraProc.NumRelAdm_RelProc " & vbNewLine & " WHERE NotasFiscaisEnt.Num_nfe = " & numNotaE & vbNewLine &
                     "   AND NotasFiscaisEnt.Empresa_nfe = " & empresaNota & vbNewLine &
                    "   AND relatorioadmobra.Aprovado_RelAdmObr = 1"

                Case 1
                    ' Case 1 starts from a process in Dados_Proc. Here numNotaE is compared with
                    ' Dados_Proc.Num_Proc, so callers pass the process number in that parameter.
                    ' Only reports linked directly to the process's invoices count.
                    instrucao = "SELECT DISTINCT Empresa_RelAdmObr, Obra_RelAdmObr, Num_RelAdmObr From RelatorioAdmObra WITH(NOLOCK)" & vbNewLine &
                            " INNER JOIN NotasFiscaisEnt WITH(NOLOCK)" & vbNewLine &
                            "   ON  NotasFiscaisEnt.Empresa_nfe = RelatorioAdmObra.Empresa_RelAdmObr" & vbNewLine &
                            "    AND NotasFiscaisEnt.ObraRelAdm_nfe = RelatorioAdmObra.Obra_RelAdmObr" & vbNewLine &
                            "    AND NotasFiscaisEnt.NumRelAdm_nfe = RelatorioAdmObra.Num_RelAdmObr" & vbNewLine &
                            " INNER JOIN Notfisc_Proc WITH(NOLOCK)" & vbNewLine &
                            "   ON  Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe" & vbNewLine &
                            "    AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe" & vbNewLine &
                            " INNER JOIN Dados_Proc WITH(NOLOCK)" & vbNewLine &
                            "   ON  Notfisc_Proc.Empresa_proc = Dados_Proc.Empresa_proc" & vbNewLine &
                            "    AND Notfisc_Proc.Num_Proc = Dados_Proc.Num_Proc" & vbNewLine &
                            "    AND Notfisc_Proc.Obra_Proc = Dados_Proc.Obra_Proc" & vbNewLine &
                            " Where Dados_Proc.Empresa_proc = " & empresaNota & vbNewLine &
                            "   AND Dados_Proc.Obra_Proc = '" & obra & "'" & vbNewLine &
                            "   AND Dados_Proc.Num_Proc = " & numNotaE & vbNewLine &
                            "   AND RelatorioAdmObra.Aprovado_RelAdmObr = 1"
                    ' A numParc of 0 means "every installment". Any other value narrows the match,
                    ' for example numParc 2 adds AND NumParc_Proc = 2.
                    If numParc <> 0 Then
                        instrucao &= " AND NumParc_Proc = " & numParc & vbNewLine
                    End If
                Case 2, 3
                    '2 verificacao do processo vinculado
                    'para sua Nota
                    instrucao = "SELECT RelatorioAdmObra.Empresa_RelAdmObr, RelatorioAdmObra.Obra_RelAdmObr, RelatorioAdmObra.Num_RelAdmObr, RelatorioAdmObra.Aprovado_RelAdmObr  " & vbNewLine
                    instrucao &= "FROM Notfisc_Proc " & vbNewLine
                    instrucao &= "INNER JOIN RelAdmObraProc WITH(NOLOCK) ON RelAdmObraProc.Empresa_RelProc = Notfisc_Proc.Empresa_proc " & vbNewLine
                    instrucao &= "AND RelAdmObraProc.ObraProc_RelProc = Notfisc_Proc.Obra_Proc " & vbNewLine
                    instrucao &= "AND RelAdmObraProc.NumProc_RelProc = Notfisc_Proc.Num_Proc " & vbNewLine
                    instrucao &= "AND RelAdmObraProc.NumParc_RelProc = Notfisc_Proc.NumParc_Proc " & vbNewLine
                    instrucao &= "AND RelAdmObraProc.NumNfe_RelProc = Notfisc_Proc.NumNfe_Proc " & vbNewLine
                    instrucao &= "INNER JOIN RelatorioAdmObra WITH(NOLOCK) ON RelatorioAdmObra.Empresa_RelAdmObr = RelAdmObraProc.Empresa_RelProc  " & vbNewLine
                    instrucao &= "AND RelatorioAdmObra.Obra_RelAdmObr = RelAdmObraProc.ObraRelAdm_RelProc " & vbNewLine
                    instrucao &= "AND RelatorioAdmObra.Num_RelAdmObr = RelAdmObraProc.NumRelAdm_RelProc "
                    ' tipo 2 filters by process, while tipo 3 filters by one report given in
                    ' obraRel and numRel.
                    If tipo = 2 Then

                        ' Restricts the first branch to the given process of company empresaNota
                        ' on site obra; numProc is used here, not numNotaE.
                        instrucao &= " WHERE Empresa_Proc = " & empresaNota & " AND Obra_Proc = '" & obra & "'" & " AND Num_Proc = " & numProc
                        If numParc <> 0 Then
                            instrucao &= " AND NumParc_Proc = " & numParc & vbNewLine
                        End If
                        ' This branch accepts any non-zero approval flag, unlike cases 0, 1 and 4,
                        ' which require exactly 1.
                        instrucao &= " AND RelatorioAdmObra.Aprovado_RelAdmObr <> 0 "

                        ' The second branch covers processes linked to another process through
                        ' RelAdmObraProcVinc, so a child process is blocked when its parent's
                        ' report is approved. Both branches select the same four columns, which
                        ' the UNION requires.
                        instrucao &= "Union" & vbNewLine
                        instrucao &= "SELECT RelatorioAdmObra.Empresa_RelAdmObr, RelatorioAdmObra.Obra_RelAdmObr, RelatorioAdmObra.Num_RelAdmObr, RelatorioAdmObra.Aprovado_RelAdmObr  " & vbNewLine
                        instrucao &= "FROM RelAdmObraProcVinc   " & vbNewLine
                        instrucao &= "INNER JOIN RelAdmObraProc ON RelAdmObraProc.Empresa_RelProc = RelAdmObraProcVinc.Empresa_RelProcVinc  " & vbNewLine
                        instrucao &= "AND RelAdmObraProc.ObraProc_RelProc = RelAdmObraProcVinc.ObraProc_RelProcVinc  " & vbNewLine
                        instrucao &= "AND RelAdmObraProc.NumProc_RelProc = RelAdmObraProcVinc.NumProc_RelProcVinc " & vbNewLine
                        instrucao &= "AND RelAdmObraProc.NumParc_RelProc = RelAdmObraProcVinc.NumParc_RelProcVinc  " & vbNewLine
                        instrucao &= "AND RelAdmObraProc.NumNfe_RelProc = RelAdmObraProcVinc.NumNfe_RelProcVinc  " & vbNewLine
                        instrucao &= "AND RelAdmObraProc.ObraRelAdm_RelProc = RelAdmObraProcVinc.ObraRelAdm_RelProcVinc  " & vbNewLine
                        instrucao &= "AND RelAdmObraProc.NumRelAdm_RelProc = RelAdmObraProcVinc.NumRelAdm_RelProcVinc " & vbNewLine
                        instrucao &= "INNER JOIN Notfisc_Proc WITH(NOLOCK) ON RelAdmObraProc.Empresa_RelProc = Notfisc_Proc.Empresa_proc   " & vbNewLine
                        instrucao &= "AND RelAdmObraProc.ObraProc_RelProc = Notfisc_Proc.Obra_Proc   " & vbNewLine
                        instrucao &= "AND RelAdmObraProc.NumProc_RelProc = Notfisc_Proc.Num_Proc   " & vbNewLine
                        instrucao &= "AND RelAdmObraProc.NumParc_RelProc = Notfisc_Proc.NumParc_Proc   " & vbNewLine
                        instrucao &= "AND RelAdmObraProc.NumNfe_RelProc = Notfisc_Proc.NumNfe_Proc   " & vbNewLine
                        instrucao &= "INNER JOIN RelatorioAdmObra WITH(NOLOCK) ON RelatorioAdmObra.Empresa_RelAdmObr = RelAdmObraProc.Empresa_RelProc   " & vbNewLine
                        instrucao &= "AND RelatorioAdmObra.Obra_RelAdmObr = RelAdmObraProc.ObraRelAdm_RelProc   " & vbNewLine
                        instrucao &= "AND RelatorioAdmObra.Num_RelAdmObr = RelAdmObraProc.NumRelAdm_RelProc " & vbNewLine
                        ' Matches the linked process number in NumProcVinc_ProcParVinc, and the
                        ' installment as well when numParc is non-zero, against the report's
                        ' company and the process site.
                        instrucao &= " WHERE RelatorioAdmObra.Empresa_RelAdmObr = " & empresaNota & " AND Notfisc_Proc.Obra_Proc = '" & obra & "'" & " AND NumProcVinc_ProcParVinc = " & numProc
                        If numParc <> 0 Then
                            instrucao &= " AND NumParcProcVinc_ProcParVinc = " & numParc
                        End If
                    Else
                        ' Filters by report key alone, with no invoice or process conditions, so
                        ' it checks whether that specific report is approved.
                        instrucao &= " WHERE RelatorioAdmObra.Empresa_RelAdmObr = " & empresaNota & " AND RelatorioAdmObra.Obra_RelAdmObr = '" & obraRel & "'" & " AND RelatorioAdmObra.Num_RelAdmObr = " & numRel
                    End If
                    ' For tipo 2 this line applies the approval filter to the second UNION branch,
                    ' because the first branch already got it at the earlier append. For tipo 3 it
                    ' is the only approval filter.
                    instrucao &= " AND RelatorioAdmObra.Aprovado_RelAdmObr <> 0 "

                Case 4
                    ' Case 4 starts from a process and follows its invoices to the report each
                    ' invoice points to directly. It also returns every invoice column, which the
                    ' outer SELECT * passes through.
                    instrucao = "SELECT NotasFiscaisEnt.*, Empresa_RelAdmObr, Obra_RelAdmObr,Num_RelAdmObr FROM NotasFiscaisEnt  " & vbNewLine
                    instrucao &= "INNER JOIN Notfisc_Proc ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe  " & vbNewLine
                    instrucao &= "AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe " & vbNewLine
                    instrucao &= "INNER JOIN RelatorioAdmObra ON RelatorioAdmObra.Empresa_RelAdmObr = NotasFiscaisEnt.Empresa_nfe" & vbNewLine
                    instrucao &= "AND RelatorioAdmObra.Obra_RelAdmObr = NotasFiscaisEnt.ObraRelAdm_nfe" & vbNewLine
                    instrucao &= "AND RelatorioAdmObra.Num_RelAdmObr = NotasFiscaisEnt.NumRelAdm_nfe" & vbNewLine
                    instrucao &= "WHERE Notfisc_Proc.Empresa_proc = " & empresaNota & vbNewLine
                    instrucao &= "AND Notfisc_Proc.Obra_Proc = '" & obra & "'" & vbNewLine
                    instrucao &= "AND Notfisc_Proc.Num_Proc = " & numProc & vbNewLine
                    If numParc <> 0 Then
                        instrucao &= "AND Notfisc_Proc.NumParc_Proc = " & numParc & vbNewLine
                    End If
                    ' Only reports with approval flag exactly 1 block here.
                    instrucao &= "AND  relatorioadmobra.Aprovado_RelAdmObr = 1"

            End Select

            ' Every branch exposes Empresa_RelAdmObr and Obra_RelAdmObr, which this outer query
            ' needs for its join to the descriptions.
            instrucao = "Select * from ( " & instrucao & ") AS TabMens "
            instrucao &= "INNER JOIN (SELECT Empresas.Codigo_emp, Empresas.Desc_emp, Obras.cod_obr, Obras.descr_obr " & vbNewLine
            instrucao &= "FROM Obras  " & vbNewLine
            ' Because this is an INNER JOIN, a report whose site has no matching Obras/Empresas
            ' row drops out and produces no message.
            instrucao &= "INNER JOIN Empresas ON Empresas.Codigo_emp = Obras.Empresa_obr) AS CodEmp ON TabMens.Empresa_RelAdmObr = CodEmp.Codigo_emp " & vbNewLine
            instrucao &= "AND TabMens.Obra_RelAdmObr = CodEmp.cod_obr "

            ' Runs the query. Any database error propagates to the caller through the rethrow
            ' below.
            DAOAux.loadDefaultView(instrucao)

            'caso alguma atenda a condição
            If DAOAux.RowCount > 0 Then

                ' tipoMsg only chooses the wording for the calling operation (unlink, renegotiate,
                ' delete and so on); it does not change the query.
                Select Case tipoMsg
                    Case 0
                        instrucao = "A nota fiscal de entrada, não pode ser desvinculada do relatório de administração da obra, pois o mesmo encontra-se aprovado." & vbNewLine
                    Case 1
                        instrucao = "Não é possível renegociar a parcela desse processo de pagamento, pois esse processo ou sua nota fiscal pertence a um relatório de administração da obra que encontra-se aprovado." & vbNewLine
                    Case 2
                        instrucao = "Não é possível excluir a nota fiscal de entrada, pois a mesma pertence a um relatório de administração da obra que encontra-se aprovado." & vbNewLine
                    Case 3
                        instrucao = "Não é possível excluir o vinculo entre o processo de pagamento e a nota fiscal, porque a nota fiscal ou seus processos estão vinculados a um relatório de administração da obra que encontra-se aprovado." & vbNewLine
                    Case 4
                        instrucao = "Não é possível incluir ou alterar o processo, pois o mesmo está vinculado a um relatório de administração da obra que encontra-se aprovado." & vbNewLine
                    Case 5
                        instrucao = "Não é possível excluir o processo, pois o mesmo está vinculado a um relatório de administração da obra que encontra-se aprovado." & vbNewLine
                    Case 6
                        instrucao = "Não é possível receber uma quantidade inferior ou superior a quantidade do processo, pois a nota fiscal ou o processo está vinculado a um relatório de administração da obra que encontra-se aprovado." & vbNewLine
                    Case 7
                        instrucao = "Não é possível vincular o produto, pois essa nota está vinculada a um relatório de administração da obra que encontra-se aprovado. " & vbNewLine
                    Case 8
                        instrucao = "Não é possível excluir o processo, pois sua nota fiscal esta vinculada a relatório de administração da obra que encontra-se aprovado." & vbNewLine
                    Case 9
                        instrucao = "Não é possível excluir o processo, pois este é um processo vinculado e a nota fiscal do processo pai esta vinculada a relatório de administração da obra que encontra-se aprovado." & vbNewLine

                End Select
                ' Reads columns from the single current row of the loaded view, so only one report
                ' is named even when several match. With company 3 the message shows "Empresa: 3 -
                ' " followed by Desc_emp.
                instrucao &= "Empresa: " & DAOAux.GetColumn("Empresa_RelAdmObr") & " - " & DAOAux.GetColumn("Desc_Emp") & vbNewLine
                instrucao &= "Obra: " & DAOAux.GetColumn("Obra_RelAdmObr") & " - " & DAOAux.GetColumn("Descr_obr") & vbNewLine
                instrucao &= "Relatório: " & DAOAux.GetColumn("Num_RelAdmObr")
                result.Mensagem = instrucao
                ' Sucesso = True here means a blocking approved report was found, so callers treat
                ' True as "operation not allowed" and show Mensagem.
                result.Sucesso = True
            End If

            Return result
        Catch ex As Exception
            ' Rethrows with the original stack trace; the handler adds no handling of its own.
            Throw
        End Try
    End Function

#End Region

End Class
