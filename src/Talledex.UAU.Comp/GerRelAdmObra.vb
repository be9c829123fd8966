' Answers which RelatorioAdmObra reports a nota fiscal or process installment is tied to, by
' building SQL Server queries and loading their rows into repository entities. A nota reaches a
' report by one of two paths, and each query here follows them. The first path is the report
' columns stored on NotasFiscaisEnt. The second is a RelAdmObraProc row keyed by company, obra,
' process, installment and nota number; the approval query adds a third through
' RelAdmObraProcVinc. The public methods keep no state between calls and each returns a new entity
' filled by loadDefaultView, from which the caller reads the rows.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

<ComClass()>
Public Class GerRelAdmObra
    Implements IDisposable

#Region "Metodos Públicos"

    ''' <summary>
    ''' Lists the Notfisc_Proc rows of one process in one obra that reach some RelatorioAdmObra
    ''' report, adding the report number, description and obra, a Tipo label and NumNfAux_nfe; an
    ''' empty result means no nota of the process is on any report.
    ''' </summary>
    Public Function ConsultarSeNFPossuiRelAdmObraPorProcesso(codEmpresa As Integer, codObra As String, codProcesso As Integer) As NotasFiscaisEnt

        Dim RetRelAdmObra As New NotasFiscaisEnt
        Dim sSQL As New System.Text.StringBuilder

        Try

            ' The first SELECT follows the direct link on NotasFiscaisEnt (ObraRelAdm_nfe,
            ' NumRelAdm_nfe) and the second follows RelAdmObraProc. UNION merges them and drops
            ' rows repeated across both, so a nota linked both ways appears once; both halves must
            ' keep the same column count and order. Tipo reads 'Relatório por nota fiscal' when
            ' TipoTxAdm_RelAdmObr is 0 and 'Relatório por processo' for any other value. Single
            ' quotes in codObra are doubled so the value stays inside its string literal.
            ' AppendFormat gets no arguments here, so a brace in this text would throw
            ' FormatException.
            sSQL.AppendFormat("SELECT Distinct Notfisc_Proc.*, RelatorioAdmObra.Num_RelAdmObr, RelatorioAdmObra.Descricao_RelAdmObr, RelatorioAdmObra.Obra_RelAdmObr, " & _
                              " Case when RelatorioAdmObra.TipoTxAdm_RelAdmObr = 0 THEN 'Relatório por nota fiscal' ELSE 'Relatório por processo' END AS Tipo, NumNfAux_nfe" & _
                              " FROM Notfisc_Proc " & _
                              " INNER JOIN NotasFiscaisEnt ON NotasFiscaisEnt.Empresa_nfe = Notfisc_Proc.Empresa_proc " & _
                              " AND NotasFiscaisEnt.Num_nfe = Notfisc_Proc.NumNfe_Proc " & _
                              " INNER JOIN RelatorioAdmObra ON RelatorioAdmObra.Empresa_RelAdmObr = NotasFiscaisEnt.Empresa_nfe " & _
                              " AND RelatorioAdmObra.Obra_RelAdmObr = NotasFiscaisEnt.ObraRelAdm_nfe " & _
                              " AND RelatorioAdmObra.Num_RelAdmObr = NotasFiscaisEnt.NumRelAdm_nfe" & _
                              " WHERE Notfisc_Proc.Empresa_proc = " & codEmpresa & _
                              "   AND Notfisc_Proc.Obra_Proc = '" & Replace(codObra, "'", "''") & "'" & _
                              "   AND Notfisc_Proc.Num_Proc = " & codProcesso & _
                              " UNION" & _
                              " SELECT Distinct  Notfisc_Proc.*, RelatorioAdmObra.Num_RelAdmObr,RelatorioAdmObra.Descricao_RelAdmObr,RelatorioAdmObra.Obra_RelAdmObr, " & _
                              " Case when RelatorioAdmObra.TipoTxAdm_RelAdmObr = 0 THEN 'Relatório por nota fiscal' ELSE 'Relatório por processo' END AS Tipo, NumNfAux_nfe " & _
                              " FROM Notfisc_Proc " & _
                              " INNER JOIN RelAdmObraProc ON RelAdmObraProc.Empresa_RelProc = Notfisc_Proc.Empresa_proc" & _
                              " AND RelAdmObraProc.ObraProc_RelProc = Notfisc_Proc.Obra_Proc " & _
                              " AND RelAdmObraProc.NumProc_RelProc = Notfisc_Proc.Num_Proc " & _
                              " AND RelAdmObraProc.NumParc_RelProc = Notfisc_Proc.NumParc_Proc " & _
                              " AND RelAdmObraProc.NumNfe_RelProc = Notfisc_Proc.NumNfe_Proc" & _
                              " INNER JOIN RelatorioAdmObra ON RelatorioAdmObra.Empresa_RelAdmObr = RelAdmObraProc.Empresa_RelProc " & _
                              " AND RelatorioAdmObra.Obra_RelAdmObr = RelAdmObraProc.ObraRelAdm_RelProc " & _
                              " AND RelatorioAdmObra.Num_RelAdmObr = RelAdmObraProc.NumRelAdm_RelProc" & _
                              " INNER JOIN NotasFiscaisEnt ON NotasFiscaisEnt.Empresa_nfe = Notfisc_Proc.Empresa_proc" & _
                              " AND NotasFiscaisEnt.Num_nfe = Notfisc_Proc.NumNfe_Proc" & _
                              " WHERE Notfisc_Proc.Empresa_proc = " & codEmpresa & _
                              "   AND Notfisc_Proc.Obra_Proc = '" & Replace(codObra, "'", "''") & "'" & _
                              "   AND Notfisc_Proc.Num_Proc = " & codProcesso)

            ' The SQL text is handed to the entity, which loads the matching rows; that same
            ' object is what the caller receives.
            RetRelAdmObra.loadDefaultView(sSQL.ToString())

            Return RetRelAdmObra

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Finds the report obra and number for one process installment (numParcela). The LEFT JOINs
    ''' keep the installment's notas even when no RelAdmObraProc row exists. The number prefers the
    ''' nota's own NumRelAdm_nfe and falls back to NumRelAdm_RelProc. Example: a nota with
    ''' NumRelAdm_nfe NULL and a RelAdmObraProc row with obra 'B' and number 7 yields ('B', 7); with
    ''' neither link both columns are NULL. DISTINCT collapses notas of the installment that resolve
    ''' to the same pair.
    ''' </summary>
    Public Function BuscarRelAdmObraPorProcesso(codEmpresa As Integer, codObra As String, codProcesso As Integer, numParcela As Integer) As Notfisc_Proc

        Dim RetRelAdmObra As New Notfisc_Proc
        Dim sSQL As New System.Text.StringBuilder

        Try

            ' CASE tests NumRelAdm_nfe, the same column COALESCE tests, so obra and number always
            ' come from the same source: both from the nota when it has a report number, otherwise
            ' both from RelAdmObraProc.
            sSQL.AppendFormat("SELECT DISTINCT CASE WHEN NotasFiscaisEnt.NumRelAdm_nfe IS NULL THEN ObraRelAdm_RelProc ELSE NotasFiscaisEnt.ObraRelAdm_nfe END AS ObraRelAdm_nfe, " & _
                              " COALESCE(NotasFiscaisEnt.NumRelAdm_nfe, NumRelAdm_RelProc) AS NumRelAdm_nfe" & _
                              " FROM   Notfisc_Proc" & _
                              " INNER JOIN NotasFiscaisEnt" & _
                              "    ON  NotasFiscaisEnt.Empresa_nfe = Notfisc_Proc.Empresa_proc" & _
                              "   AND NotasFiscaisEnt.Num_nfe = Notfisc_Proc.NumNfe_Proc" & _
                              " LEFT JOIN RelAdmObraProc" & _
                              "   ON RelAdmObraProc.Empresa_RelProc = Notfisc_Proc.Empresa_proc" & _
                              "  AND RelAdmObraProc.ObraProc_RelProc = Notfisc_Proc.Obra_Proc" & _
                              "  AND RelAdmObraProc.NumProc_RelProc = Notfisc_Proc.Num_Proc" & _
                              "  AND RelAdmObraProc.NumParc_RelProc = Notfisc_Proc.NumParc_Proc" & _
                              "  AND RelAdmObraProc.NumNfe_RelProc = Notfisc_Proc.NumNfe_Proc" & _
                              " LEFT JOIN RelatorioAdmObra" & _
                              "   ON  RelatorioAdmObra.Empresa_RelAdmObr = RelAdmObraProc.Empresa_RelProc" & _
                              "  AND RelatorioAdmObra.Obra_RelAdmObr = RelAdmObraProc.ObraRelAdm_RelProc" & _
                              "  AND RelatorioAdmObra.Num_RelAdmObr = RelAdmObraProc.NumRelAdm_RelProc" & _
                              " WHERE Notfisc_Proc.Empresa_proc = " & codEmpresa & _
                              "   AND Notfisc_Proc.Obra_Proc = '" & Replace(codObra, "'", "''") & "'" & _
                              "   AND Notfisc_Proc.Num_Proc = " & codProcesso & _
                              "   AND Notfisc_Proc.NumParc_Proc = " & numParcela)

            ' The result keeps the column names ObraRelAdm_nfe and NumRelAdm_nfe through the
            ' aliases, whichever source supplied the values.
            RetRelAdmObra.loadDefaultView(sSQL.ToString())

            Return RetRelAdmObra

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the approved reports, those with Aprovado_RelAdmObr other than 0, that cover the
    ''' given process installment, together with the company and obra descriptions.
    ''' </summary>
    Public Function ConsultarProcessoOUNFPossuiRelAdmObraAprovado(
        ByVal codEmpresa As Integer,
        ByVal codObra As String,
        ByVal numProc As Integer,
        ByVal numParcProc As Integer
    ) As Notfisc_Proc
        Dim RetConsulta As New Notfisc_Proc
        Dim sSQL As New System.Text.StringBuilder

        Try
            ' TabMens unions two paths. The first is the installment's own RelAdmObraProc rows.
            ' The second is RelAdmObraProc rows whose RelAdmObraProcVinc link, matched on all
            ' seven keys, names this process and installment through NumProcVinc_ProcParVinc and
            ' NumParcProcVinc_ProcParVinc. UNION shows a report reached both ways once. The CodEmp
            ' inner join appends Codigo_emp, Desc_emp, cod_obr and descr_obr and drops any report
            ' whose company and obra pair has no Obras row. WITH(NOLOCK) reads without shared
            ' locks, so uncommitted rows can appear. The second half filters company on
            ' RelatorioAdmObra and obra on Notfisc_Proc, both equal to the RelAdmObraProc keys
            ' through the joins.
            sSQL.AppendFormat("SELECT * " & _
                              "  FROM (" & _
                              "        SELECT RelatorioAdmObra.Empresa_RelAdmObr, " & _
                              "               RelatorioAdmObra.Obra_RelAdmObr, " & _
                              "               RelatorioAdmObra.Num_RelAdmObr, " & _
                              "               RelatorioAdmObra.Aprovado_RelAdmObr " & _
                              "          FROM Notfisc_Proc " & _
                              "         INNER JOIN RelAdmObraProc WITH(NOLOCK) " & _
                              "            ON RelAdmObraProc.Empresa_RelProc = Notfisc_Proc.Empresa_proc" & _
                              "           AND RelAdmObraProc.ObraProc_RelProc = Notfisc_Proc.Obra_Proc " & _
                              "           AND RelAdmObraProc.NumProc_RelProc = Notfisc_Proc.Num_Proc " & _
                              "           AND RelAdmObraProc.NumParc_RelProc = Notfisc_Proc.NumParc_Proc " & _
                              "           AND RelAdmObraProc.NumNfe_RelProc = Notfisc_Proc.NumNfe_Proc " & _
                              "         INNER JOIN RelatorioAdmObra WITH(NOLOCK) " & _
                              "            ON RelatorioAdmObra.Empresa_RelAdmObr = RelAdmObraProc.Empresa_RelProc " & _
                              "           AND RelatorioAdmObra.Obra_RelAdmObr = RelAdmObraProc.ObraRelAdm_RelProc " & _
                              "           AND RelatorioAdmObra.Num_RelAdmObr = RelAdmObraProc.NumRelAdm_RelProc " & _
                              "         WHERE Empresa_Proc = " & codEmpresa & _
                              "           AND Obra_Proc = '" & Replace(codObra, "'", "''") & "'" & _
                              "           AND Num_Proc = " & numProc & _
                              "           AND NumParc_Proc = " & numParcProc & _
                              "           AND RelatorioAdmObra.Aprovado_RelAdmObr <> 0 " & _
                              "         UNION " & _
                              "        SELECT RelatorioAdmObra.Empresa_RelAdmObr, " & _
                              "               RelatorioAdmObra.Obra_RelAdmObr, " & _
                              "               RelatorioAdmObra.Num_RelAdmObr, " & _
                              "               RelatorioAdmObra.Aprovado_RelAdmObr " & _
                              "          FROM RelAdmObraProcVinc" & _
                              "         INNER JOIN RelAdmObraProc " & _
                              "            ON RelAdmObraProc.Empresa_RelProc = RelAdmObraProcVinc.Empresa_RelProcVinc " & _
                              "           AND RelAdmObraProc.ObraProc_RelProc = RelAdmObraProcVinc.ObraProc_RelProcVinc " & _
                              "           AND RelAdmObraProc.NumProc_RelProc = RelAdmObraProcVinc.NumProc_RelProcVinc " & _
                              "           AND RelAdmObraProc.NumParc_RelProc = RelAdmObraProcVinc.NumParc_RelProcVinc " & _
                              "           AND RelAdmObraProc.NumNfe_RelProc = RelAdmObraProcVinc.NumNfe_RelProcVinc " & _
                              "           AND RelAdmObraProc.ObraRelAdm_RelProc = RelAdmObraProcVinc.ObraRelAdm_RelProcVinc " & _
                              "           AND RelAdmObraProc.NumRelAdm_RelProc = RelAdmObraProcVinc.NumRelAdm_RelProcVinc " & _
                              "         INNER JOIN Notfisc_Proc WITH(NOLOCK) " & _
                              "            ON RelAdmObraProc.Empresa_RelProc = Notfisc_Proc.Empresa_proc" & _
                              "           AND RelAdmObraProc.ObraProc_RelProc = Notfisc_Proc.Obra_Proc " & _
                              "           AND RelAdmObraProc.NumProc_RelProc = Notfisc_Proc.Num_Proc " & _
                              "           AND RelAdmObraProc.NumParc_RelProc = Notfisc_Proc.NumParc_Proc " & _
                              "           AND RelAdmObraProc.NumNfe_RelProc = Notfisc_Proc.NumNfe_Proc " & _
                              "         INNER JOIN RelatorioAdmObra WITH(NOLOCK) " & _
                              "            ON RelatorioAdmObra.Empresa_RelAdmObr = RelAdmObraProc.Empresa_RelProc " & _
                              "           AND RelatorioAdmObra.Obra_RelAdmObr = RelAdmObraProc.ObraRelAdm_RelProc" & _
                              "           AND RelatorioAdmObra.Num_RelAdmObr = RelAdmObraProc.NumRelAdm_RelProc " & _
                              "         WHERE RelatorioAdmObra.Empresa_RelAdmObr = " & codEmpresa & _
                              "           AND Notfisc_Proc.Obra_Proc = '" & Replace(codObra, "'", "''") & "'" & _
                              "           AND NumProcVinc_ProcParVinc = " & numProc & _
                              "           AND NumParcProcVinc_ProcParVinc = " & numParcProc & _
                              "           AND RelatorioAdmObra.Aprovado_RelAdmObr <> 0 ) AS TabMens" & _
                              "   INNER JOIN ( SELECT Empresas.Codigo_emp, Empresas.Desc_emp, Obras.cod_obr, Obras.descr_obr" & _
                              "                  FROM Obras " & _
                              "                 INNER JOIN Empresas " & _
                              "                    ON Empresas.Codigo_emp = Obras.Empresa_obr)  AS CodEmp" & _
                              "      ON TabMens.Empresa_RelAdmObr = CodEmp.Codigo_emp" & _
                              "     AND TabMens.Obra_RelAdmObr = CodEmp.cod_obr "
                           )

            ' Single quotes in codObra were doubled for both halves before the text is run here;
            ' an empty result means no approved report covers the installment.
            RetConsulta.loadDefaultView(sSQL.ToString())

            Return RetConsulta

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region


#Region "IDisposable Support"
    ''' <summary>
    ''' Set by the first call to Dispose(Boolean) and never cleared afterwards.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ''' <summary>
    ''' Overridable so derived classes can add cleanup; this version only records that disposal
    ''' happened, as the class holds nothing else to release.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' Runs after Dispose(True) so any override's cleanup has finished before finalization is
        ' suppressed.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
