' Reads and maintains the links between payment processes and incoming invoices, attachment
' records for processes, discount records and installment sequences, mostly by building SQL text
' and running it through the data-access entity classes. Two queries find invoices whose linked
' installments add up to more than the invoice total by over 5.00.
' VerificarErrosVinculoProcessoComNF turns the company-wide version of that query into a readable
' report, using ConsultarProcessosVinculadosNotaFiscalEntrada for the per-site process lists. The
' attachment methods read the base folder from the "wcaminhofoto" general setting. Every method
' rethrows errors unchanged.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.ArqSpools
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.DAL

Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Returns one row per invoice when the installments of all processes linked to it, less
    ''' discounts and plus additions, exceed the invoice total by more than 5.00. Zero or empty
    ''' arguments drop their filter. For example, two installments of 600 and 500 with an addition
    ''' of 10 give 1110. Against a 1100 invoice the gap is 10, so the row is returned. Against a
    ''' 1105 invoice the gap is 5, which is not above 5.00, so nothing is returned.
    ''' </summary>
    Public Function ConsultarNotaFiscalEntradaTotalMenorQueProcessos(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal numNF As Integer, ByVal procDesconsiderar As Integer, ByVal numParcela As Integer) As UAUADODB.Recordset
        Try
            Dim notasFiscais As New NotasFiscaisEnt

            ' The DISTINCT subquery only picks which invoices qualify. The outer join then brings
            ' back every Notfisc_Proc link of those invoices, so the sum covers all processes on
            ' the invoice, not just the filtered process or installment. Installment values come
            ' from open parc_proc rows (status other than 2) and from ContasPagas, and UNION drops
            ' rows that are identical in both sources. Placeholder {5} is the only WHERE of the
            ' outer query, so procDesconsiderar removes that process from the sum itself. The text
            ' contains no other braces, which String.Format would otherwise misread.
            Dim sql As String = String.Format("SELECT SUM(ValorParc_Proc + ISNULL(acrescimo, 0)) AS TotalParcelas,
                           nfe.Empresa_nfe,
                           nfe.NumNfAux_nfe,
                           nfe.Num_nfe,
                           nfe.ValorTotNota_nfe,
                           nfe.CodPes_nfe,
                           p.nome_pes,
                           e.Desc_emp
                      FROM Notfisc_Proc
                           INNER JOIN (
                                    SELECT DISTINCT         NumNfe_Proc,
                                           Empresa_proc
                                    FROM   Notfisc_Proc  AS nf
                                    WHERE  nf.Empresa_proc = {0}
                                           {1}
                                           {2}
                                           {3} 
                                           {4}
                                )                      AS NF
                                ON  Notfisc_Proc.NumNfe_Proc = nf.NumNfe_Proc
                                AND Notfisc_Proc.Empresa_proc = nf.Empresa_proc
                           INNER JOIN NotasFiscaisEnt  AS nfe
                                ON  nfe.Empresa_nfe = Notfisc_Proc.Empresa_proc
                                AND nfe.Num_nfe = Notfisc_Proc.NumNfe_Proc
                           CROSS APPLY (
                        SELECT parc_proc.ValorParc_Proc - parc_proc.descParc_Proc AS ValorParc_Proc,
                               Empresa_proc,
                               Obra_Proc,
                               Num_Proc,
                               NumParc_Proc
                          FROM parc_proc
                         WHERE parc_proc.Empresa_proc = Notfisc_Proc.Empresa_proc
                               AND parc_proc.Obra_Proc = Notfisc_Proc.Obra_Proc
                               AND parc_proc.Num_Proc = Notfisc_Proc.Num_Proc
                               AND parc_proc.NumParc_Proc = Notfisc_Proc.NumParc_Proc
                               AND parc_proc.StatusParc_proc <> 2
                        UNION
                        SELECT cp.ValorProc_Pag - cp.AcrescParc_Pag AS ValorProc_Pag,
                               Empresa_pag,
                               ObraProc_Pag,
                               NumProc_Pag,
                               NumParc_Pag
                          FROM ContasPagas AS cp
                         WHERE cp.Empresa_pag = Notfisc_Proc.Empresa_proc
                               AND cp.ObraProc_Pag = Notfisc_Proc.Obra_Proc
                               AND cp.NumProc_Pag = Notfisc_Proc.Num_Proc
                               AND cp.NumParc_Pag = Notfisc_Proc.NumParc_Proc
                           ) AS parc
                    OUTER APPLY(
                        SELECT SUM(adp.Valor_acd)  AS acrescimo
                          FROM AcrescDesc_Proc     AS adp
                         WHERE adp.Empresa_acd = parc.Empresa_proc
                               AND adp.Obra_acd = parc.Obra_Proc
                               AND adp.NumProc_acd = parc.Num_Proc
                               AND adp.NumParc_acd = parc.NumParc_Proc
                               AND adp.Tipo_acd = 0
                               AND adp.Modo_acd = 0
                               AND adp.TipoAcrescDesc_acd = 0
                    )  AS tabAcrescimo
                    INNER JOIN Pessoas AS p
                    ON p.cod_pes = nfe.CodPes_nfe
                    INNER JOIN Empresas AS e
                    ON e.Codigo_emp = parc.Empresa_proc
                    {5}
                    GROUP BY nfe.Empresa_nfe,  nfe.NumNfAux_nfe, nfe.ValorTotNota_nfe, nfe.Num_nfe, CodPes_nfe, nome_pes, e.Desc_emp
                    HAVING (SUM(ValorParc_Proc + ISNULL(acrescimo, 0)) - ValorTotNota_nfe) > 5.00",
                                    empresa,
                                    If(processo <> 0, " AND nf.Num_Proc = " & processo, ""),
                                    If(numParcela <> 0, " AND nf.NumParc_Proc = " & numParcela, ""),
                                    If(Not String.IsNullOrEmpty(obra), " AND nf.Obra_Proc = '" & Replace(obra, "'", "''") & "'", ""),
                                    If(numNF <> 0, " AND nf.NumNfe_Proc = " & numNF, ""),
                                    If(procDesconsiderar <> 0, " WHERE Notfisc_Proc.Num_Proc <> " & procDesconsiderar, ""))

            Return notasFiscais.LoadSqlRecordset(sql)
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace, so these Try blocks add no
            ' handling of their own.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True only when the WBloquearVinculoProcessoNF setting reads exactly "Sim". A missing setting
    ''' falls back to "Nao" and gives False.
    ''' </summary>
    Private Function ConsultarBloqueioVinculoProcessoNF() As Boolean
        Dim gerConfig As New GerConfiguracoesUAU

        Try
            Return gerConfig.ConsultarConfigGerais("ConfGeral", "WBloquearVinculoProcessoNF", "Nao") = "Sim"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the company-wide form of the over-total check, ordered by company and invoice number.
    ''' Each source row is tagged with an origem: 0 for an open parc_proc installment, 1 for a
    ''' ContasPagas row. The inner GROUP BY merges a row that matches in both sources, and MIN keeps
    ''' 0 for it. The HAVING MIN(origem) = 0 keeps an invoice only if at least one contributing row
    ''' is still an open installment. An invoice backed only by ContasPagas rows is never reported.
    ''' </summary>
    Private Function RetornarSqlTodosProcessosValorMaiorNotaFiscal(Optional dataCorte As Date = Nothing) As String
        Try
            Dim sql = "SELECT * FROM (
                      SELECT SUM(ValorParc_Proc + ISNULL(acrescimo, 0)) AS TotalParcelas,
                           nfe.Empresa_nfe,
                           nfe.NumNfAux_nfe,
                           nfe.Num_nfe,
                           nfe.ValorTotNota_nfe,
                           nfe.CodPes_nfe,
                           p.nome_pes,
                           e.Desc_emp
                      FROM Notfisc_Proc
                           INNER JOIN NotasFiscaisEnt  AS nfe
                                ON  nfe.Empresa_nfe = Notfisc_Proc.Empresa_proc
                                AND nfe.Num_nfe = Notfisc_Proc.NumNfe_Proc
                           CROSS APPLY (
                                      SELECT ValorParc_Proc, Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, MIN(origem) AS origem
                                        FROM (
                                        SELECT parc_proc.ValorParc_Proc - parc_proc.descParc_Proc AS ValorParc_Proc,
                                               parc_proc.Empresa_proc,
                                               parc_proc.Obra_Proc,
                                               parc_proc.Num_Proc,
                                               parc_proc.NumParc_Proc, 0 origem
                                          FROM parc_proc
                                          INNER JOIN Dados_Proc AS dados
										     ON dados.Empresa_proc = parc_proc.Empresa_proc
											AND dados.Obra_Proc = parc_proc.Obra_Proc
											AND dados.Num_Proc = parc_proc.Num_Proc
                                         WHERE parc_proc.Empresa_proc = Notfisc_Proc.Empresa_proc
                                               AND parc_proc.Obra_Proc = Notfisc_Proc.Obra_Proc
                                               AND parc_proc.Num_Proc = Notfisc_Proc.Num_Proc
                                               AND parc_proc.NumParc_Proc = Notfisc_Proc.NumParc_Proc
                                               AND parc_proc.StatusParc_proc <> 2
                                               {0}
                                          UNION
                                          SELECT cp.ValorProc_Pag - cp.AcrescParc_Pag AS ValorProc_Pag,
                                               Empresa_pag,
                                               ObraProc_Pag,
                                               NumProc_Pag,
                                               NumParc_Pag, 1 origem
                                          FROM ContasPagas AS cp
                                          INNER JOIN Dados_Proc AS dados
											 ON dados.Empresa_proc = cp.Empresa_pag
											AND dados.Obra_Proc = cp.ObraProc_Pag
											AND dados.Num_Proc = cp.NumProc_Pag
                                         WHERE cp.Empresa_pag = Notfisc_Proc.Empresa_proc
                                               AND cp.ObraProc_Pag = Notfisc_Proc.Obra_Proc
                                               AND cp.NumProc_Pag = Notfisc_Proc.Num_Proc
                                               AND cp.NumParc_Pag = Notfisc_Proc.NumParc_Proc
                                               {1}
                                        ) AS u
                                       GROUP BY ValorParc_Proc, Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc
                            ) AS parc

                        OUTER APPLY(
                            SELECT SUM(adp.Valor_acd)  AS acrescimo
                              FROM AcrescDesc_Proc     AS adp
                             WHERE adp.Empresa_acd = parc.Empresa_proc
                                   AND adp.Obra_acd = parc.Obra_Proc
                                   AND adp.NumProc_acd = parc.Num_Proc
                                   AND adp.NumParc_acd = parc.NumParc_Proc
                                   AND adp.Tipo_acd = 0
                                   AND adp.Modo_acd = 0
                                   AND adp.TipoAcrescDesc_acd = 0
                        )  AS tabAcrescimo
                        INNER JOIN Pessoas AS p
                        ON p.cod_pes = nfe.CodPes_nfe
                        INNER JOIN Empresas AS e
                        ON e.Codigo_emp = parc.Empresa_proc                   
                        GROUP BY nfe.Empresa_nfe,  nfe.NumNfAux_nfe, nfe.ValorTotNota_nfe, nfe.Num_nfe, CodPes_nfe, nome_pes, e.Desc_emp
                        HAVING (SUM(ValorParc_Proc + ISNULL(acrescimo, 0)) - ValorTotNota_nfe) > 5.00
                        AND MIN(origem) = 0
                    ) AS Inconsistencias
                    ORDER BY Inconsistencias.Empresa_nfe,
                             Inconsistencias.Num_nfe"

            ' Date parameters cannot be Nothing, so the default becomes the zero Date. Omitting
            ' dataCorte, or passing that value, gives no cutoff. Both union branches join
            ' Dados_Proc as dados, so each needs its own copy of the same Data_Proc filter.
            Dim sqlArq = If(dataCorte = Nothing, "", "AND dados.Data_Proc >= " & MetodosGerais.FormatarDataBD(dataCorte, False))
            Dim sqlCp = If(dataCorte = Nothing, "", "AND dados.Data_Proc >= " & MetodosGerais.FormatarDataBD(dataCorte, False))

            ' Placeholder {0} goes into the parc_proc branch and {1} into the ContasPagas branch.
            Return String.Format(sql, sqlArq, sqlCp)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty string when no invoice fails the check and a multi-line message otherwise.
    ''' An empty result can therefore mean that the blocking setting may be turned on.
    ''' </summary>
    Public Function VerificarErrosVinculoProcessoComNF(Optional dataCorte As Date = Nothing) As String
        Dim notfiscProc As New Notfisc_Proc
        Dim rsProcesso As UAUADODB.Recordset
        Dim rsProcessoVinculo As UAUADODB.Recordset
        Dim empresa As Short
        Dim sql As String

        Dim sb As New Text.StringBuilder

        Try
            sql = RetornarSqlTodosProcessosValorMaiorNotaFiscal(dataCorte)
            rsProcesso = notfiscProc.LoadSqlRecordset(sql)
            ' The header is written once, and only if the query returned rows.
            If rsProcesso.RecordCount <> 0 Then
                sb.AppendLine("ATENÇÃO! Foram encontrados inconsistências em notas fiscais vinculados à processos.")
                sb.AppendLine(" ")
                sb.AppendLine("Para marcar a configuração 'Bloquear vínculo de documentos fiscais a processos, onde o valor dos processos é maior que o valor do documento',")
                sb.AppendLine("o total da nota fiscal não pode ser menor que o total do(s) processo(s) vinculado(s).")
                sb.AppendLine("Para prosseguir, deve ser ajustado o(s) valor(es) do(s) processo(s) ou da nota fiscal.")
                sb.AppendLine(" ")
                While Not rsProcesso.EOF
                    ' The company is kept in a variable because it is printed and also passed to
                    ' the per-site lookup.
                    empresa = rsProcesso.Fields("Empresa_nfe").Value
                    sb.AppendLine(String.Format("Nota fiscal: {0} ", rsProcesso.Fields("NumNfAux_nfe").Value))
                    ' CDec then FormatNumber gives two decimals in the current culture, so 1234.5
                    ' prints as 1,234.50 or 1.234,50 depending on the locale.
                    sb.AppendLine(String.Format("Total da nota: {0} ", FormatNumber(CDec(rsProcesso.Fields("ValorTotNota_nfe").Value), 2)))
                    sb.AppendLine(String.Format("Total do(s) processo(s): {0} ", FormatNumber(CDec(rsProcesso.Fields("TotalParcelas").Value), 2)))
                    sb.AppendLine(String.Format("Empresa: {0} - {1}", empresa, rsProcesso.Fields("Desc_emp").Value))
                    ' The lookup uses the internal Num_nfe, while the message shows NumNfAux_nfe.
                    ' Passing 0 as procDesconsiderar lists every linked process.
                    rsProcessoVinculo = ConsultarProcessosVinculadosNotaFiscalEntrada(empresa, rsProcesso.Fields("Num_nfe").Value, 0)
                    While Not rsProcessoVinculo.EOF
                        sb.AppendLine("      Obra: " & rsProcessoVinculo.Fields("cod_obr").Value & " - " & rsProcessoVinculo.Fields("descr_obr").Value)
                        sb.AppendLine("      Processo(s): " & rsProcessoVinculo.Fields("Processos").Value)
                        sb.AppendLine(" ")
                        rsProcessoVinculo.MoveNext()
                    End While
                    rsProcesso.MoveNext()
                End While
            End If

            Return sb.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per site (obra) linked to the invoice, with that site's distinct process
    ''' numbers joined into one string. FOR XML PATH('') concatenates ", " plus each number, and
    ''' STUFF cuts only the first character. Processes 12 and 15 become ", 12, 15" and then " 12,
    ''' 15", keeping the leading space. A non-zero procDesconsiderar is applied both inside the list
    ''' ({0}) and to the outer rows ({3}). A site whose only link is the excluded process therefore
    ''' yields no row. The outer GROUP BY collapses the repeated rows that each link on the same
    ''' site produces.
    ''' </summary>
    Public Function ConsultarProcessosVinculadosNotaFiscalEntrada(ByVal empresa As Short, ByVal numNFe As Integer, ByVal procDesconsiderar As Integer) As UAUADODB.Recordset
        Try
            Dim notasFiscais As New NotasFiscaisEnt

            Dim sql As String = String.Format("Select Obras.Empresa_obr,
                           Obras.cod_obr,
                           Obras.descr_obr,
                           STUFF(ISNULL(processos, ''), 1, 1, '') AS Processos
                      FROM Notfisc_Proc  AS NF
                           CROSS APPLY( SELECT (SELECT ', ' + CAST(Num_Proc AS VARCHAR(10)) AS 'text()'
                                          FROM Notfisc_Proc
                                         WHERE Notfisc_Proc.Empresa_proc = NF.Empresa_proc
                                           AND Notfisc_Proc.NumNfe_Proc = NF.NumNfe_Proc
                                           AND Notfisc_Proc.Obra_Proc = NF.Obra_Proc
                                           {0}
                                   GROUP BY Num_Proc
                                    FOR XML PATH('')) AS processos) AS tabProcessos
                    INNER JOIN Obras
                          ON  Obras.cod_obr = NF.Obra_Proc
                          AND Obras.Empresa_obr = NF.Empresa_proc
                    WHERE  NF.Empresa_proc = {1}
                      AND NF.NumNfe_Proc = {2}
                       {3}
                    GROUP BY Obras.Empresa_obr,
                             Obras.cod_obr,
                             Obras.descr_obr,
                             processos ",
                If(procDesconsiderar <> 0, " AND Notfisc_Proc.Num_Proc <> " & procDesconsiderar, ""),
                empresa,
                numNFe,
                If(procDesconsiderar <> 0, " AND NF.Num_Proc <> " & procDesconsiderar, "")
           )

            Return notasFiscais.LoadSqlRecordset(sql)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty string when the attachment folder is usable, otherwise the same message for
    ''' either failure. caminhoDestino is appended to the base path with no separator added, so it
    ''' must carry its own leading backslash. Nothing, like "", skips the second check, because VB
    ''' string comparison treats the two as equal. Folders are only checked, never created.
    ''' </summary>
    Public Function PodeVincularArquivosAoProcesso(ByVal numprocesso As Integer, ByVal caminhoDestino As String) As String
        Dim gerConfiguracoesUAU As New GerConfiguracoesUAU
        Dim msgErro As String = String.Empty
        Dim caminho As String
        Try
            caminho = gerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "wcaminhofoto", "")
            If Not (System.IO.Directory.Exists(caminho)) Then
                msgErro = "Não será possível anexar os arquivos ao processo: " & numprocesso & ". Por favor, verifique a configuração de arquivos(anexos) na configuração do sistema."
                Return msgErro
            End If
            If caminhoDestino <> "" Then
                caminho &= caminhoDestino
                If Not (System.IO.Directory.Exists(caminho)) Then
                    msgErro = "Não será possível anexar os arquivos ao processo: " & numprocesso & ". Por favor, verifique a configuração de arquivos(anexos) na configuração do sistema."
                    Return msgErro
                End If
            End If

            Return msgErro
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Takes one of two paths. With no caminhoOrigem, the bytes are written under the base folder,
    ''' and the returned path is made relative by removing the base folder text from it. With a
    ''' caminhoOrigem, nothing is written: the recorded path is just caminhoDestino, a backslash and
    ''' the file name, so the file must already be there. The link record is then saved under the
    ''' key built below.
    ''' </summary>
    Public Function VincularArquivosAoProcesso(ByVal arquivo() As Byte, ByVal nomeArquivo As String, ByVal numprocesso As Integer, ByVal usuario As String, ByVal empresa As Integer, ByVal obra As String, ByVal caminhoOrigem As String, ByVal caminhoDestino As String) As String
        Dim gerConfiguracoesUAU As New GerConfiguracoesUAU
        Dim gerAnexos As New GerAnexo
        Dim CaminhoCompletoArquivo As String = String.Empty
        Dim msgErro As String = String.Empty

        Try
            ' For process 123 on site "OB1" the key is "PROCESSO 123-OB1".
            Dim Identificador As String = "PROCESSO " & numprocesso & "-" & obra
            Dim caminhoBase As String
            caminhoBase = gerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "wcaminhofoto", "")
            If String.IsNullOrEmpty(caminhoOrigem) Then
                CaminhoCompletoArquivo = gerAnexos.GravarArquivos(arquivo, nomeArquivo, caminhoBase)
                CaminhoCompletoArquivo = Replace(CaminhoCompletoArquivo, caminhoBase, String.Empty)
            Else
                CaminhoCompletoArquivo = caminhoDestino & "\" & nomeArquivo
            End If

            Return gerAnexos.GravarCaminhoArqVinculado(Identificador, CaminhoCompletoArquivo, usuario, empresa, "", 1, False, "", False, Nothing)
        Catch ex As Exception
            Throw
        Finally
            ' These only release the local references; the objects are not disposed.
            gerConfiguracoesUAU = Nothing
            gerAnexos = Nothing
        End Try
    End Function

    ''' <summary>
    ''' True when at least one ArquivoVinculado row matches the company, the path and the key
    ''' together, since the three conditions are joined with AND.
    ''' </summary>
    Public Function ArquivoJaEstaVinculadoAoProcesso(ByVal empresa As Integer, ByVal arquivo As String, ByVal chave As String) As Boolean
        Dim gerAnexos As New GerAnexo
        Dim arqVinc = New ArquivoVinculado

        Try
            With arqVinc
                .Where.Empresa_arq.Operator = Operand.Equal
                .Where.Empresa_arq.Value = empresa
                .Where.Caminho_arq.Operator = Operand.Equal
                .Where.Caminho_arq.Value = arquivo
                .Where.Identificador_arq.Operator = Operand.Equal
                .Where.Identificador_arq.Value = chave
                .Query.Load("AND")
            End With

            If arqVinc.DefaultView.EOF Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes every invoice link of one installment of one process, whatever the invoice. The site
    ''' name has its quotes doubled so it stays a single SQL literal.
    ''' </summary>
    Public Sub ExluirNotaFiscalEntradaProc(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal parcela As Integer)
        Dim notfiscProc As New Notfisc_Proc

        Try
            notfiscProc.ExecuteSql(String.Format(" DELETE NotFisc_Proc WHERE Empresa_proc = {0} AND Obra_proc = '{1}' AND Num_proc = {2} AND NumParc_proc = {3}", empresa, Replace(obra, "'", "''"), processo, parcela))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads the discount records (Tipo_Acd 1, Modo_acd 1) in which this process appears as the
    ''' child process (NumProcFilho_Acd). Each group also carries Numero_Acd, the highest number
    ''' already used under the parent process, or 0 if none. The parent comes from a scalar subquery
    ''' that must find at most one distinct NumProc_acd for the child. If the child links to two
    ''' parents, SQL Server fails the whole query. The join to Parc_Proc repeats rows per
    ''' installment of the child, and GROUP BY with MAX folds them back to one row per discount
    ''' description.
    ''' </summary>
    Public Function ConsultarDescontosProcessoVinculado(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As AcrescDesc_Proc
        Dim sql As New Text.StringBuilder
        Dim AcrescDescProcPai As New AcrescDesc_Proc

        Try
            sql.AppendLine(String.Format(
             " SELECT (
                                   SELECT COALESCE(MAX(Numero_Acd), 0)
                                   FROM   AcrescDesc_Proc
                                   WHERE  Empresa_Acd         = {0}
                                          AND Obra_Acd        = '{1}'
                                          AND NumProc_acd     = (
                                                  SELECT DISTINCT ISNULL(NumProc_acd, 0) AS NumProc_acd
                                                  FROM   AcrescDesc_Proc WITH(NOLOCK)
                                                  WHERE  Empresa_Acd = {2}
                                                         AND Obra_Acd = '{3}'
                                                         AND NumProcFilho_Acd = {4}
                                              )
                                        )                      AS Numero_Acd,
                                        MAX(Numero_Acd)        AS NumeroFilho_Acd,
                                        MAX(NumParcFilho_Acd)  AS NumParcFilho_Acd,
                                        NumProc_acd,
                                        NumParc_Acd,
                                        Obra_acd,
                                        Tipo_acd,
                                        Modo_acd,
                                        Descricao_acd,
                                        Data_acd,
                                        COALESCE(Cap_acd, '')  AS Cap_acd,
                                        ObraFilho_Acd,
                                        UsrCad_Acd,
                                        ModoOrigem_acd,
                                        DataCad_Acd,
                                        TipoAcrescDesc_acd
                            FROM   AcrescDesc_Proc 
                            INNER JOIN Parc_Proc
                                ON  Empresa_acd = Empresa_proc
                                AND Obra_acd = Obra_proc
                                AND NumProcFilho_Acd = Num_proc
                            WHERE  Empresa_Acd = {5}
                                AND Obra_Acd = '{6}'
                                AND NumProcFilho_Acd = {7}
                                AND Tipo_Acd = 1
                                AND Modo_acd = 1
                            GROUP BY
                            NumProc_acd,
                            NumParc_Acd,
                            Obra_acd,
                            Tipo_acd,
                            Modo_acd,
                            Descricao_acd,
                            Data_acd,
                            COALESCE(Cap_acd, ''),
                            ObraFilho_Acd,
                            UsrCad_Acd,
                            ModoOrigem_acd,
                            DataCad_Acd,
                            TipoAcrescDesc_acd ",
                            empresa,
                            Replace(obra, "'", "''"),
                            empresa,
                            Replace(obra, "'", "''"),
                            processo,
                            empresa,
                            Replace(obra, "'", "''"),
                            processo
                         )
            )

            ' The rows end up in the entity's default view, and the entity itself is returned.
            AcrescDescProcPai.loadDefaultView(sql.ToString)

            Return AcrescDescProcPai
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarSequenciaParcela(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal parcela As Integer) As SequenciaParcelaProcesso
        Dim sequenciaParcelaProcesso As New SequenciaParcelaProcesso

        Try
            ' LoadByPrimaryKey takes company, installment, process, site, which is not the order
            ' of this method's parameters.
            sequenciaParcelaProcesso.LoadByPrimaryKey(empresa, parcela, processo, obra)

            Return sequenciaParcelaProcesso
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored sequence number of the installment, or 0 when no row exists.
    ''' </summary>
    Public Function BuscarSequenciaParcela(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal parcela As Integer) As Integer
        Dim sequenciaParcelaProcesso As New SequenciaParcelaProcesso
        Dim NumSeqParcela_pps As Integer

        Try
            sequenciaParcelaProcesso = ConsultarSequenciaParcela(empresa, obra, processo, parcela)

            If sequenciaParcelaProcesso.RowCount > 0 Then
                NumSeqParcela_pps = sequenciaParcelaProcesso.NumSeqParcela_pps
            End If

            Return NumSeqParcela_pps
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the process numbers, with their quotation and purchase order numbers, that belong to
    ''' the given quotations on one site. The quotation list is rebuilt by MontarListaCotacoes
    ''' before it reaches the IN clause.
    ''' </summary>
    Public Function ConsultarProcessosPorCotacoes(empresa As Integer, obra As String, cotacoes As String) As UAUADODB.Recordset
        Try
            Dim dProc As New Dados_Proc

            dProc.loadDefaultView(String.Format(" SELECT Empresa_dproc, Obra_dproc, NumProc_dproc, NumCot_dproc, NumOc_dproc
       	                                   FROM vwDadosProc
       	                                  WHERE Empresa_dproc = {0}
       	                                    AND Obra_dproc = '{1}'
       	                                    AND NumCot_dproc IN ({2})", empresa, Replace(obra, "'", "''"), MontarListaCotacoes(cotacoes)))

            Return dProc.DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each comma-separated item is trimmed, parsed as a Long with invariant culture, and written
    ''' back, so " 10,020" becomes "10, 20". Any item that does not parse throws ArgumentException.
    ''' This includes the empty items in "1,,2" or a trailing comma, and an empty cotacoes string,
    ''' which splits into one empty item. A Nothing argument fails at Split.
    ''' </summary>
    Private Function MontarListaCotacoes(ByVal cotacoes As String) As String
        Dim itens As New System.Collections.Generic.List(Of String)
        For Each item As String In cotacoes.Split(","c)
            Dim numero As Long
            If Not Long.TryParse(item.Trim(), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, numero) Then
                Throw New ArgumentException("Cotação inválida: " & item, "cotacoes")
            End If
            itens.Add(numero.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(", ", itens)
    End Function

End Class
