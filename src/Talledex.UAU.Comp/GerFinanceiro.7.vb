' Reads and records financial-process data for the finance manager: it stores a comment and then
' refreshes its attachment links, and it runs several SQL lookups on processes, parcels, invoices,
' per-company provisioning settings and linked administration reports. Each lookup builds its SQL
' with String.Format. The obra text is inserted with single quotes doubled, and comma-separated
' code lists first go through ListaNumerica, which throws on any item that is not an integer.
' Results are loaded into Repositorio objects through loadDefaultView, and every Catch rethrows
' the original exception unchanged.
Option Strict Off
Option Explicit On
Partial Public Class GerFinanceiro

    ''' <summary>
    ''' Inserts the comment through one GerAnexo instance and then calls AtualizarVinculos on
    ''' another with TipoAnexo.Comentario and the same key and company, so the links are refreshed
    ''' only after the insert has run.
    ''' </summary>
    Public Sub GravarComentarioEAtualizarImagem(intTipoComent As Integer, strChave As String, strMens As String, DtmCad As Date, Optional lngEmpresa As Long = 0, Optional strCateg As String = "", Optional blnUsrGrup As Boolean = False, Optional strUsrGrupSel As String = "", Optional usuario As String = "")
        Dim objAnexo As New GerAnexo
        Dim objSqlEntity As New DAL.SqlClientEntity
        Dim objNewAnexo As New GerAnexo

        ' blnUsrGrup chooses the selection type: True sends Grupo and False sends Usuario, and
        ' strUsrGrupSel carries the chosen group or user. The usuario argument goes in before
        ' lngEmpresa here, unlike the parameter order of this method.
        objNewAnexo.InserirComentario(intTipoComent, strChave, strMens, DtmCad, usuario, lngEmpresa, strCateg, If(blnUsrGrup, GerAnexo.TipoSelecaoComentario.Grupo, GerAnexo.TipoSelecaoComentario.Usuario), strUsrGrupSel)
        objAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, strChave, lngEmpresa, True)
    End Sub
    ''' <summary>
    ''' Finds a process that appears in either Dados_Proc or ContasPagas, joins it to its Parc_Proc
    ''' rows, and returns TipoDoc, the provisioning flag and the status of each parcel.
    ''' </summary>
    Public Function ConsultarDadosProcessosProvisionados(empresa As Short, obra As String, processo As Integer, parcela As Integer) As Repositorio.Parc_Proc
        Dim sqlstm = New Text.StringBuilder
        Dim pp As New Repositorio.Parc_Proc

        Try
            'V-UAUTPRB 26103, inicial - Incluindo a condição "parcela > 0"
            sqlstm.Append(String.Format("SELECT TipoDoc,
                                Provparc_proc,
                                StatusParc_Proc
                        FROM   (
                                    SELECT Dados_Proc.TipoDoc_Proc TipoDoc,
                                            Dados_Proc.Empresa_proc Empresa,
                                            Dados_Proc.Obra_Proc Obra,
                                            Dados_Proc.Num_Proc
                                    FROM   Dados_Proc 
                                    UNION         
                                    SELECT ContasPagas.TipoProc_Pag TipoDoc,
                                            ContasPagas.Empresa_pag Empresa,
                                            ContasPagas.ObraProc_Pag Obra,
                                            ContasPagas.NumProc_Pag Num_Proc
                                        FROM ContasPagas
                                ) Dados_Proc
                                INNER JOIN Parc_Proc
                                    ON  Parc_Proc.Empresa_proc = Dados_Proc.Empresa
                                    AND Parc_Proc.Obra_Proc = Dados_Proc.Obra
                                    AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc
                        WHERE  Dados_Proc.Empresa = {0}
                                AND Dados_Proc.Obra = '{1}'
                                AND Dados_Proc.Num_Proc = {2}", empresa, Replace(obra, "'", "''"), processo))
            ' A parcela of zero or below adds no parcel filter, so every parcel of the process is
            ' returned. For example, 0 gives all parcels and 3 appends "AND Parc_Proc.NumParc_Proc
            ' = 3".
            If parcela > 0 Then
                sqlstm.AppendLine(String.Format(" AND Parc_Proc.NumParc_Proc = {0} ", parcela))
            End If
            'V-UAUTPRB 26103, final

            pp.loadDefaultView(sqlstm.ToString)

            Return pp
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns the summed Valor_Acd of Tipo_Acd = 0 rows across the listed parcels, for the
    ''' measurements that vwDadosProc ties to this company, obra and process.
    ''' </summary>
    Public Function ConsultarTotalAcrescMedicaoParcelas(empresa As Short, obra As String, processo As Integer, parcelas As String) As Double
        Dim sqlstm = New Text.StringBuilder
        Dim acrescMedicao As New Repositorio.Medicoes

        Try
            ' ISNULL(SUM(...),0) makes the query return 0 when nothing matches, so the CDbl below
            ' gets a number. A parcelas value of "1, 2" becomes IN(1,2).
            sqlstm.Append(String.Format("SELECT ISNULL(SUM(Valor_Acd),0) AS ValorAcrescMedicao
                           FROM AcresDescMedicao
                     INNER JOIN vwDadosProc
                             ON AcresDescMedicao.Empresa_Acd = vwDadosProc.Empresa_dproc
                            AND AcresDescMedicao.NumProc_Acd = vwDadosProc.NumProc_dproc
                            AND AcresDescMedicao.Contrato_Acd = vwDadosProc.Contrato_dproc
                            AND AcresDescMedicao.CodMed_Acd = vwDadosProc.CodMed_dproc
                          WHERE vwDadosProc.Empresa_dproc = {0}
                            AND vwDadosProc.Obra_dproc = '{1}'
                            AND vwDadosProc.NumProc_dproc = {2}
                            AND AcresDescMedicao.Tipo_Acd = 0
                            AND AcresDescMedicao.NumParc_Acd IN({3})", empresa, Replace(obra, "'", "''"), processo, ListaNumerica(parcelas)))

            acrescMedicao.loadDefaultView(sqlstm.ToString)

            Return CDbl(acrescMedicao.GetColumn("ValorAcrescMedicao"))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' DISTINCT lists an invoice only once, even when it is linked to several of the listed
    ''' parcels.
    ''' </summary>
    Public Function BuscaDocFiscDaParcela(empresa As Short, obra As String, processo As Integer, parcelas As String) As Repositorio.Notfisc_Proc
        Dim notfiscProc As New Repositorio.Notfisc_Proc
        Try
            notfiscProc.loadDefaultView(String.Format("SELECT DISTINCT Num_nfe, Empresa_nfe, NumNfAux_nfe, ValorTotNota_nfe
                                            FROM Notfisc_Proc
                                      INNER JOIN NotasFiscaisEnt
                                              ON Notfisc_Proc.Empresa_Proc = NotasFiscaisEnt.Empresa_nfe
                                             AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe
                                           WHERE Notfisc_Proc.Empresa_Proc = {0}
                                             AND Notfisc_Proc.Obra_Proc = '{1}'
                                             AND Notfisc_Proc.Num_Proc = {2}
                                             AND Notfisc_Proc.NumParc_Proc IN ({3})", empresa, Replace(obra, "'", "''"), processo, ListaNumerica(parcelas)))
            Return notfiscProc
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Gives one row per requested company code with its WProvisionamento value and a description.
    ''' </summary>
    Public Function BuscarProvisionamentoEmp(empresas As String) As Repositorio.ConfigEmpresas
        Dim ConfigEmpresas As New Repositorio.ConfigEmpresas
        Try
            ' The UNION ALL adds an empty Valor_cfg row for every company, and MAX then prefers a
            ' real setting over ''. For example, company 5 with setting '1' yields ('1') and (''),
            ' so MAX gives '1 - Provisionado'. A company with no setting keeps '' and gets a NULL
            ' description, because the CASE has no ELSE.
            ConfigEmpresas.loadDefaultView(String.Format("SELECT CodEmp_cfg, MAX(Valor_cfg) AS Valor_cfg,
                                            CASE WHEN COALESCE(MAX(Valor_cfg), '') = '0' THEN '0 - Não provisionado'
                                                 WHEN COALESCE(MAX(Valor_cfg), '') = '1' THEN '1 - Provisionado'
                                            End  As Descricao_cfg
                                     FROM (SELECT CodEmp_cfg,       Valor_cfg
                                             FROM ConfigEmpresas
                                            WHERE Configuracao_cfg = 'WProvisionamento'
                                              AND Tipo_cfg         = 0
                                              AND CodTipo_cfg      = 0
                                        UNION ALL
                                           SELECT Codigo_emp, '' AS Valor_cfg
                                             FROM Empresas 
                                            ) AS Empresas
                                     WHERE  CodEmp_cfg IN ({0})
                                     GROUP BY CodEmp_cfg", ListaNumerica(empresas)))
            Return ConfigEmpresas
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Joins the Tipo_Acd = 0 descriptions of the listed parcels in parcel order into one label of
    ''' at most 50 characters, starting with "Mnt. Parcela:".
    ''' </summary>
    Public Function BuscarDescricaoAcrescimoMntParcelas(empresa As Short, obra As String, processo As Integer, parcelas As String) As String
        Dim objacrescDesc As New Repositorio.AcrescDesc_Proc
        Try
            objacrescDesc.loadDefaultView(String.Format("SELECT Descricao_Acd FROM AcrescDesc_Proc
                                           WHERE Empresa_Acd = {0}
                                             AND Obra_Acd = '{1}'
                                             AND NumProc_Acd = {2}
                                             AND NumParc_Acd IN({3})
                                             AND Tipo_Acd = 0
                                            ORDER BY NumParc_Acd", empresa, Replace(obra, "'", "''"), processo, ListaNumerica(parcelas)))

            ' The two leading spaces keep Len - 2 from going below zero when no rows come back.
            ' With no rows, Left takes 0 characters and the result is "Mnt. Parcela:".
            Dim strMontagemAcresc As String = Space(2)

            While objacrescDesc.DefaultView.EOF = False
                ' Every description is followed by ", ", and the Left below strips the last
                ' separator. For example, "A" and "B" give "  A, B, ", which becomes "Mnt.
                ' Parcela:   A, B" before the cut to 50 characters and the Trim.
                strMontagemAcresc &= objacrescDesc.Descricao_acd & ", "
                objacrescDesc.MoveNext()
            End While

            Return Trim(Mid("Mnt. Parcela: " & Left(strMontagemAcresc, Len(strMontagemAcresc) - 2), 1, 50))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns "obra,number" for the administration report linked to the parcel's invoices, or an
    ''' empty string when no row is found or either part is empty.
    ''' </summary>
    Public Function RetornaCodigoRelVinculadoANF(empresa As Short, obra As String, processo As Integer, parcela As Integer) As String
        Dim notfisc_Proc As New Repositorio.Notfisc_Proc

        ' Typed Object but always holding text, and converted with CStr on return.
        Dim strCodigoRelAdm As Object = String.Empty

        Try
            'V-UAUTPRB 25551
            Dim sqlstm = New Text.StringBuilder
            'V-UAUTPRB 25551, incluindo um legado de associação de RA por parcela

            sqlstm.Append(String.Format("SELECT DISTINCT Case WHEN NotasFiscaisEnt.NumRelAdm_nfe Is NULL then ObraRelAdm_RelProc ELSE  NotasFiscaisEnt.ObraRelAdm_nfe end As ObraRelAdm_nfe,
                                             COALESCE(NotasFiscaisEnt.NumRelAdm_nfe, NumRelAdm_RelProc) As NumRelAdm_nfe 
                                        FROM Notfisc_Proc 
                                  INNER JOIN NotasFiscaisEnt ON NotasFiscaisEnt.Empresa_nfe = Notfisc_Proc.Empresa_proc 
                                         AND NotasFiscaisEnt.Num_nfe = Notfisc_Proc.NumNfe_Proc
                                   LEFT JOIN RelAdmObraProc ON RelAdmObraProc.Empresa_RelProc = Notfisc_Proc.Empresa_proc 
                                         AND RelAdmObraProc.ObraProc_RelProc = Notfisc_Proc.Obra_Proc 
                                         AND RelAdmObraProc.NumProc_RelProc = Notfisc_Proc.Num_Proc 
                                         AND RelAdmObraProc.NumParc_RelProc = Notfisc_Proc.NumParc_Proc 
                                         AND RelAdmObraProc.NumNfe_RelProc = Notfisc_Proc.NumNfe_Proc
                                   LEFT JOIN RelatorioAdmObra ON RelatorioAdmObra.Empresa_RelAdmObr = RelAdmObraProc.Empresa_RelProc  
                                         AND RelatorioAdmObra.Obra_RelAdmObr = RelAdmObraProc.ObraRelAdm_RelProc
                                         AND RelatorioAdmObra.Num_RelAdmObr = RelAdmObraProc.NumRelAdm_RelProc
                                       WHERE Notfisc_Proc.Empresa_proc = {0}
                                         AND Notfisc_Proc.Obra_Proc = '{1}'
                                         AND Notfisc_Proc.Num_Proc = {2}
                                         And Notfisc_Proc.NumParc_Proc = {3}", empresa, Replace(obra, "'", "''"), processo, parcela))

            notfisc_Proc.loadDefaultView(sqlstm.ToString)

            If notfisc_Proc.RowCount > 0 Then
                ' Appending "" makes a missing value compare as an empty string, so both the obra
                ' and the number must be non-empty before the pair is built.
                If notfisc_Proc.GetColumn("ObraRelAdm_nfe") & "" <> "" _
                    And
                    notfisc_Proc.GetColumn("NumRelAdm_nfe") & "" <> "" Then

                    strCodigoRelAdm = notfisc_Proc.GetColumn("ObraRelAdm_nfe") & "," & notfisc_Proc.GetColumn("NumRelAdm_nfe")

                End If
            End If

        Catch ex As Exception
            Throw
        End Try

        Return CStr(strCodigoRelAdm)
    End Function

    ''' <summary>
    ''' Turns a comma-separated list into a normalised list of integers for SQL IN clauses, or
    ''' throws ArgumentException.
    ''' </summary>
    Private Shared Function ListaNumerica(valores As String) As String
        Dim itens As New System.Collections.Generic.List(Of String)
        ' (valores & "") turns Nothing into "", which splits into a single empty item that fails
        ' to parse. Empty input and trailing commas such as "1,2," therefore throw.
        For Each item As String In (valores & "").Split(","c)
            Dim numero As Long
            ' Each item is trimmed and may only carry a leading sign, parsed with the invariant
            ' culture. Decimals, thousands separators and inner spaces all fail.
            If Not Long.TryParse(item.Trim(), System.Globalization.NumberStyles.AllowLeadingSign, System.Globalization.CultureInfo.InvariantCulture, numero) Then
                Throw New ArgumentException("Lista de códigos inválida.", NameOf(valores))
            End If
            ' Rewriting each item from the parsed Long normalises it, so " 1, +2,03" becomes
            ' "1,2,3". The text placed in IN(...) holds only digits, minus signs and commas.
            itens.Add(numero.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", itens)
    End Function
End Class
