' Checks whether a group of purchase processes can be followed up together, and loads the data the
' delivery follow-up needs. The first three functions each build one SQL query for a list of
' process keys, load it into a repository object, and walk its rows with GetColumn/MoveNext until
' DefaultView.EOF, comparing every row against the first. The freight lookup and the freight
' invoice check receive keys shaped as quoted "Empresa|Obra|Numero" items and turn them into an IN
' list through MontarListaLiterais. Every Catch only rethrows, so database and conversion errors
' reach the caller unchanged.
Imports System.Text
Imports System.Collections.Generic
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Partial Public Class GerAcompEntrega

    ''' <summary>
    ''' Verifica se algum item do processo de transporte possui nota fiscal diferente.
    ''' </summary>
    Public Function PossuiNotaFiscalDiferente(ChaveProcesso As String, Optional validarProcTransporte As Boolean = False) As ResultadoExecucao
        Dim str As New Text.StringBuilder
        ' Holds the invoice number of the first row and then of the last row compared; zero also
        ' stands for "no invoice", so a stored note number of 0 and a NULL are treated alike.
        Dim numNota As Integer = 0
        Dim notfisc_Proc As New Notfisc_Proc
        Dim resultado As New ResultadoExecucao

        Try
            ' Each fn_ListEmpObrNum row is one process key. NumerosProcessos joins every number of
            ' the same company and work into ", 10, 11" and STUFF removes only the first
            ' character, so the text keeps a leading space. The LEFT JOIN keeps processes without
            ' an invoice as NULL NumNfe_Proc, while the INNER JOIN on vwDadosProc drops keys
            ' unknown to that view. Single quotes in ChaveProcesso are doubled before it is
            ' embedded.
            str.AppendLine(String.Format("SELECT 
                                EmpObraProc.Empresa,
                                EmpObraProc.Obra,
                                NumerosProcessos = STUFF((
                                    SELECT ', ' + CAST(Numero AS VARCHAR(MAX))
                                    FROM fn_ListEmpObrNum('{0}', ',') AS Temp
                                    WHERE Temp.Empresa = EmpObraProc.Empresa AND Temp.Obra = EmpObraProc.Obra
                                    FOR XML PATH('')
                                ), 1, 1, ''),
                                Notfisc_Proc.NumNfe_Proc
                            FROM
                                fn_ListEmpObrNum('{1}', ',') AS EmpObraProc
                            LEFT JOIN
                                Notfisc_Proc ON Notfisc_Proc.Empresa_proc = EmpObraProc.Empresa
                                            AND Notfisc_Proc.Obra_Proc = EmpObraProc.Obra
                                            AND Notfisc_Proc.Num_Proc = EmpObraProc.Numero
                            INNER JOIN
                                vwDadosProc ON vwDadosProc.Empresa_dproc = EmpObraProc.Empresa
                                            AND vwDadosProc.Obra_dproc = EmpObraProc.Obra
                                            AND vwDadosProc.NumProc_dproc = EmpObraProc.Numero", Replace(ChaveProcesso, "'", "''"), Replace(ChaveProcesso, "'", "''")))

            ' Process type 4 is kept when validarProcTransporte is True and excluded otherwise, so
            ' the same check serves both groups of processes.
            str.AppendLine(String.Format(" WHERE vwDadosProc.TipoProc_dproc {0} 4 ", If(validarProcTransporte, "=", "<>")))
            notfisc_Proc.loadDefaultView(str.ToString)

            ' Success is the default; an empty result counts as "no different invoices".
            resultado.Sucesso = True

            If notfisc_Proc.RowCount = 0 Then Return resultado

            ' The message is built before any comparison, so Mensagem is filled whenever at least
            ' one row exists; only Sucesso tells the outcome. The process list shown comes from
            ' the first row only, meaning the first company and work returned.
            resultado.Mensagem = "Os processos selecionados possuem notas fiscais diferentes" + System.Environment.NewLine
            resultado.Mensagem += "Nesse caso, o acompanhamento precisa ser feito individualmente" + System.Environment.NewLine & System.Environment.NewLine
            resultado.Mensagem &= String.Format("Números dos processos relacionados: {0}", notfisc_Proc.DefaultView.Fields("NumerosProcessos").Value)

            ' Seeds the reference number from the first row, so the first loop pass always
            ' compares that row with itself.
            If Not IsDBNull(notfisc_Proc.GetColumn("NumNfe_Proc")) Then
                numNota = notfisc_Proc.GetColumn("NumNfe_Proc")
            End If


            ' Example: invoices 123, 123, NULL give numNota 123, match twice, then hit NULL with
            ' numNota > 0 and fail. NULL, 123 keeps 0 on the first row and then fails because 123
            ' <> 0. NULL, NULL succeeds.
            Do While Not notfisc_Proc.DefaultView.EOF
                If Not IsDBNull(notfisc_Proc.GetColumn("NumNfe_Proc")) Then
                    If numNota <> notfisc_Proc.GetColumn("NumNfe_Proc") Then
                        resultado.Sucesso = False
                        Return resultado
                    Else
                        numNota = notfisc_Proc.GetColumn("NumNfe_Proc")
                    End If
                Else
                    ' A missing invoice is only a difference when an earlier row already had a
                    ' non-zero number.
                    If numNota > 0 Then
                        resultado.Sucesso = False
                        Return resultado
                    Else
                        numNota = 0
                    End If
                End If
                notfisc_Proc.MoveNext()
            Loop

            Return resultado
        Catch ex As Exception
            ' Rethrows with the original stack, leaving the caller to handle database errors.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verifica se algum item do processo de frete possui nota fiscal diferente.
    ''' </summary>
    Public Function PossuiNotaFiscalDiferenteProcFrete(ChaveProcesso As String) As Boolean
        Dim str As New Text.StringBuilder
        Dim numNota As Integer = 0
        Dim notfisc_Proc As New Notfisc_Proc

        Try
            ' Same comparison as PossuiNotaFiscalDiferente, but only for type 4 processes and
            ' answering True when a difference exists.
            str.AppendLine("SELECT Empresa_dproc AS Empresa, Obra_dproc AS Obra, NumProc_dproc AS Numero, Notfisc_Proc.NumNfe_Proc")
            str.AppendLine(" FROM vwDadosProc ")
            str.AppendLine("LEFT JOIN Notfisc_Proc")
            str.AppendLine("	ON Notfisc_Proc.Empresa_proc = Empresa_dproc")
            str.AppendLine("	AND Notfisc_Proc.Obra_Proc = Obra_dproc")
            str.AppendLine("	AND Notfisc_Proc.Num_Proc = NumProc_dproc")
            ' The key is rebuilt as "Empresa|Obra|Numero" on the database side and matched against
            ' the literals made by MontarListaLiterais, so ChaveProcesso must use that exact
            ' format. For example, '1|OB01|10' matches company 1, work OB01, process 10.
            str.AppendLine(" WHERE CAST(Empresa_dproc As VARCHAR) + '|' + Obra_dproc + '|' + CAST(NumProc_dproc AS VARCHAR) IN (" + MontarListaLiterais(ChaveProcesso) + ")")
            str.AppendLine("   AND vwDadosProc.TipoProc_dproc = 4 ")
            notfisc_Proc.loadDefaultView(str.ToString)

            ' With no rows the loop is skipped and False is returned, so an empty or unmatched key
            ' list never reports a difference.
            If notfisc_Proc.RowCount > 0 Then
                If Not IsDBNull(notfisc_Proc.GetColumn("NumNfe_Proc")) Then
                    numNota = notfisc_Proc.GetColumn("NumNfe_Proc")
                End If

                ' Returns at the first mismatch: a different non-NULL number, or a NULL after a
                ' non-zero number, as traced above for PossuiNotaFiscalDiferente.
                Do While Not notfisc_Proc.DefaultView.EOF
                    If Not IsDBNull(notfisc_Proc.GetColumn("NumNfe_Proc")) Then
                        If numNota <> notfisc_Proc.GetColumn("NumNfe_Proc") Then
                            Return True
                        Else
                            numNota = notfisc_Proc.GetColumn("NumNfe_Proc")
                        End If
                    Else
                        If numNota > 0 Then
                            Return True
                        Else
                            numNota = 0
                        End If
                    End If
                    notfisc_Proc.MoveNext()
                Loop
            End If

            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se os processos utilizados possuem o mesmo nº de casas decimais para qtde. e preço.
    ''' </summary>
    Public Function ProcessosPossuiCasasDecimaisIguais(chaveProcesso As String) As ResultadoExecucao
        Dim str As New Text.StringBuilder
        Dim dadosProcParam As New DadosProcParam
        Dim ret As String = String.Empty
        Dim decimais As String = String.Empty
        Dim resultado As New ResultadoExecucao

        Try
            ' Starts as success and only turns False on a mismatch; with no parameter rows the
            ' result stays successful with no message.
            resultado.Sucesso = True
            ' Reads the quantity and price decimal places of every key in chaveProcesso; keys
            ' without a DadosProcParam row are dropped by the INNER JOIN and never compared.
            str.Append(String.Format("SELECT NumProc_ProcPar, CasaDecQtde_ProcPar, CasaDecPreco_ProcPar 
                            FROM DadosProcParam
                          INNER JOIN fn_ListEmpObrNum('{0}', ',') AS EmpObraProc
                              ON DadosProcParam.Empresa_ProcPar = Empresa
                             AND DadosProcParam.Obra_ProcPar = Obra
                             AND DadosProcParam.NumProc_ProcPar = Numero", Replace(chaveProcesso, "'", "''")))

            dadosProcParam.loadDefaultView(str.ToString)

            If dadosProcParam.RowCount > 0 Then
                While Not dadosProcParam.DefaultView.EOF
                    ' The first row's quantity and price decimals are concatenated into one text,
                    ' e.g. 2 and 4 become "24", and every later row's concatenation must equal it.
                    If String.IsNullOrEmpty(decimais) Then
                        decimais = dadosProcParam.CasaDecQtde_ProcPar & dadosProcParam.CasaDecPreco_ProcPar

                    ElseIf decimais <> (dadosProcParam.CasaDecQtde_ProcPar & dadosProcParam.CasaDecPreco_ProcPar) Then
                        ' The loop keeps going after a mismatch so that every process still
                        ' appears in the table of the message.
                        resultado.Sucesso = False
                    End If

                    ' Builds one fixed-width line per process: the number gets 3 leading spaces
                    ' and is cut or padded to 26 characters, then quantity decimals fill 35 and
                    ' price decimals 31. Process 15 with 2 and 4 gives "   15" padded to 26, then
                    ' "2" padded to 35, then "4" padded to 31.
                    ret &= Left(Space(3) & dadosProcParam.NumProc_ProcPar & Space(26), 26) _
                         & Left(dadosProcParam.CasaDecQtde_ProcPar & Space(35), 35) _
                         & Left(dadosProcParam.CasaDecPreco_ProcPar & Space(31), 31) & vbNewLine

                    dadosProcParam.MoveNext()
                End While

                ' The header and the table become the message only on failure; on success the rows
                ' built in ret are discarded.
                If Not resultado.Sucesso Then
                    ret = "Os processos selecionados devem possuir o mesmo número de casas decimais para quantidade e preço." _
                        & vbNewLine & vbNewLine _
                        & "Processo    Nº casas dec. qtde.    Nº casas dec. preço" & vbNewLine & ret

                    resultado.Mensagem = ret
                End If
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds freight and type 4 processes whose quotation-related process, or whose linking
    ''' process, is one of the keys in processosCot. Company and work for the inner filters come
    ''' from the first key only: after trimming quotes, parts 0 and 1 of the "|" split. A key with
    ''' no "|" throws IndexOutOfRangeException, and a non-numeric company throws from CShort.
    ''' </summary>
    Public Function ConsultarProcessoFretePorProcCotacao(processosCot As String) As Dados_Proc
        Dim str As New Text.StringBuilder
        Dim Dados_Proc As New Dados_Proc
        Try

            ' TabProcesso merges open processes and paid ones (Status_pag = 1) of that company and
            ' work. The first OUTER APPLY finds ProcVinc rows whose linked process is this
            ' process, giving NumProc_PrVinc. The second finds, for a freight process of type 10
            ' or 26 with a quotation number above zero, the non-freight processes with the same
            ' quotation. For example, freight process 50 with quotation 7 and non-freight process
            ' 40 with quotation 7 give numProcCot 40, and process 50 is returned when '1|OB01|40'
            ' is in the list. Each such quotation process yields its own row. The Antecipado join
            ' keeps advance-payment processes, or non-advance processes with an installment whose
            ' status is not 2.
            str.AppendLine(
                String.Format("SELECT TabProcesso.Num_Proc,
                                  TabProcesso.Obra_Proc,
                                  CodForn_Proc,
                                  User_Proc,
                                  Data_Proc,
                                  TipoDoc_Proc,
                                  NumCot_Proc,       
                                  OrdemCompra_Proc,
                                  TabProcesso.Empresa_Proc,
                                  descr_obr
                           FROM
                               (SELECT Num_Proc,
                                       Obra_Proc,
                                       CodForn_Proc,
                                       User_Proc,
                                       Data_Proc,
                                       TipoDoc_Proc,
                                       NumCot_Proc,
                                       IntExt_Proc,
                                       Coalesce(CodMed_Proc, 0) CodMed_Proc,
                                       Contrato_Proc,
                                       OrdemCompra_Proc,
                                       Empresa_Proc,
                                       Anexos_proc
                                FROM Dados_Proc
								WHERE Empresa_Proc = {0}
								  AND Obra_Proc = '{1}'
                                UNION SELECT NumProc_Pag,
                                             ObraProc_Pag,
                                             CodForn_Pag,
                                             User_Pag,
                                             DataProc_Pag,
                                             TipoProc_Pag,
                                             NumCot_Pag,
                                             IntExt_Pag,
                                             Coalesce(CodMed_Pag, 0) CodMed_Proc,
                                             Contrato_Pag,
                                             OrdemCompra_Pag,
                                             Empresa_pag,
                                             Anexos_pag
                                FROM ContasPagas
                                WHERE Status_pag = 1
								  AND Empresa_pag = {2}
								  AND ObraProc_Pag = '{3}') AS TabProcesso OUTER APPLY
                               (SELECT NumProc_PrVinc, NumProcVinc_PrVinc
                                FROM ProcVinc AS pv
                                WHERE pv.Empresa_PrVinc = TabProcesso.Empresa_Proc
                                    AND pv.Obra_PrVinc = TabProcesso.Obra_Proc
                                    AND pv.NumProcVinc_PrVinc = TabProcesso.Num_Proc
                                GROUP BY NumProc_PrVinc, NumProcVinc_PrVinc) AS ProcVinc
                           INNER JOIN DadosProcParam ON DadosProcParam.Empresa_ProcPar = TabProcesso.Empresa_proc
                           AND DadosProcParam.Obra_ProcPar = TabProcesso.Obra_Proc
                           AND DadosProcParam.NumProc_ProcPar = TabProcesso.Num_Proc OUTER APPLY
                               (SELECT Num_Proc AS numProcCot
                                FROM
                                    (SELECT Empresa_Proc, Obra_Proc, Num_Proc, NumCot_Proc
                                     FROM Dados_Proc
                                     UNION SELECT Empresa_pag, ObraProc_Pag, NumProc_Pag, NumCot_Pag
                                     FROM ContasPagas
                                     WHERE Status_pag = 1) AS dp
                                INNER JOIN DadosProcParam dpp ON Empresa_proc = dpp.Empresa_ProcPar
                                AND Obra_Proc = dpp.Obra_ProcPar
                                AND Num_Proc = dpp.NumProc_ProcPar
                                WHERE dp.Empresa_proc = TabProcesso.Empresa_proc
                                    AND dp.Obra_Proc = TabProcesso.Obra_Proc
                                    AND dp.NumCot_Proc = TabProcesso.NumCot_Proc
                                    AND dpp.Frete_ProcPar = 0
                                    AND TabProcesso.TipoDoc_Proc IN (10, 26)
									AND TabProcesso.NumCot_Proc > 0
                                    AND DadosProcParam.Frete_ProcPar = 1
                                    AND dp.Num_Proc <> TabProcesso.Num_Proc) AS tabProcCot 
                           INNER JOIN
                               (SELECT Itens_Proc.Empresa_item,
                                       Itens_Proc.ObraProc_Item,
                                       Itens_Proc.NumProc_Item,
                                       SUM(Itens_Proc.QtdeProc_Item) AS QtdeItens,
                                       Entr.QtdeEntrada
                                FROM Itens_Proc
                                INNER JOIN DadosProcParam ON Itens_Proc.NumProc_Item = DadosProcParam.NumProc_ProcPar
                                AND Itens_Proc.Empresa_item = DadosProcParam.Empresa_ProcPar
                                AND Itens_Proc.ObraProc_Item = DadosProcParam.Obra_ProcPar
                                LEFT JOIN
                                    (SELECT Empresa_ent,
                                            NumProc_ent,
                                            Obra_ent,
                                            SUM(Qtde_ent) AS QtdeEntrada
                                     FROM Entrada
                                     GROUP BY Empresa_ent,
                                              NumProc_ent,
                                              Obra_ent) AS Entr ON Itens_Proc.Empresa_item = Entr.Empresa_ent
                                AND Itens_Proc.ObraProc_Item = Entr.Obra_ent
                                AND Itens_Proc.NumProc_Item = Entr.NumProc_ent
                                GROUP BY Itens_Proc.Empresa_item,
                                         Itens_Proc.ObraProc_Item,
                                         Itens_Proc.NumProc_Item,
                                         Entr.QtdeEntrada,
                                         DadosProcParam.Adiantamento_ProcPar
                                HAVING DadosProcParam.Adiantamento_ProcPar = 1
                                UNION SELECT Itens_Proc.Empresa_item,
                                             Itens_Proc.ObraProc_Item,
                                             Itens_Proc.NumProc_Item,
                                             0 AS QtdeItens,
                                             0 AS QtdeEntrada
                                FROM Itens_Proc
                                INNER JOIN
                                    (SELECT StatusParc_Proc AS Status_Proc,
                                            Empresa_Proc,
                                            Obra_Proc,
                                            Num_Proc,
                                            DtPagParc_Proc,
                                            Conf_Proc
                                     FROM Parc_Proc
                                     WHERE StatusParc_Proc <> 2
                                     UNION ALL SELECT 2,
                                                      Empresa_pag,
                                                      ObraProc_Pag,
                                                      NumProc_Pag,
                                                      DataVencParc_Pag,
                                                      ConfProc_Pag
                                     FROM ContasPagas) AS Parc_Proc ON Itens_Proc.Empresa_item = Parc_Proc.Empresa_proc
                                AND Itens_Proc.NumProc_Item = Parc_Proc.Num_Proc
                                AND Itens_Proc.ObraProc_Item = Parc_Proc.Obra_Proc
                                INNER JOIN DadosProcParam ON Parc_Proc.Empresa_proc = DadosProcParam.Empresa_ProcPar
                                AND Parc_Proc.Obra_Proc = DadosProcParam.Obra_ProcPar
                                AND Parc_Proc.Num_Proc = DadosProcParam.NumProc_ProcPar
                                WHERE Parc_Proc.Status_Proc <> 2
                                    AND COALESCE(DadosProcParam.Adiantamento_ProcPar, 0) = 0
                                GROUP BY Itens_Proc.Empresa_item,
                                         Itens_Proc.ObraProc_Item,
                                         Itens_Proc.NumProc_Item) AS Antecipado ON TabProcesso.Empresa_proc = Antecipado.Empresa_item
                           AND TabProcesso.Obra_Proc = Antecipado.ObraProc_item
                           AND TabProcesso.Num_Proc = Antecipado.NumProc_Item
                           INNER JOIN Obras ON TabProcesso.Empresa_Proc = Empresa_obr
                           AND TabProcesso.Obra_Proc = cod_obr
                           LEFT JOIN OrdemCompra ON TabProcesso.Empresa_Proc = Empresa_Ocp
                           AND TabProcesso.Obra_Proc = Obra_Ocp
                           AND TabProcesso.OrdemCompra_Proc = NumeroOC_Ocp 
                           WHERE CAST(TabProcesso.Empresa_Proc AS VARCHAR) + '|' + TabProcesso.Obra_Proc + '|' + CAST(ISNULL(numProcCot, NumProc_PrVinc) AS VARCHAR) IN ({4})
                               AND (TipoDoc_Proc = 4
                                    OR (TipoDoc_Proc = 10
                                        AND DadosProcParam.Frete_ProcPar = 1)
                                    OR (TipoDoc_Proc = 26
                                        AND DadosProcParam.Frete_ProcPar = 1))",
                            CShort(processosCot.Trim("'"c).Split("|"c)(0)), Replace(processosCot.Trim("'"c).Split("|"c)(1), "'", "''"),
                            CShort(processosCot.Trim("'"c).Split("|"c)(0)), Replace(processosCot.Trim("'"c).Split("|"c)(1), "'", "''"),
                            MontarListaLiterais(processosCot)))

            ' The caller receives the loaded Dados_Proc object and reads the rows from its default
            ' view.
            Dados_Proc.loadDefaultView(str.ToString)

            Return Dados_Proc

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the payment, delivery and general notes of the purchase order tied to one process,
    ''' plus its advance flag. A process without a purchase order or without a DadosProcParam row
    ''' gives an empty result because both joins are INNER.
    ''' </summary>
    Public Function ConsultarObservacoesOrdemCompra(empresa As Short, obra As String, numProcesso As Integer) As OrdemCompra
        Dim ordemCompra As New OrdemCompra
        Dim dados_proc As New Dados_Proc
        Dim str As New Text.StringBuilder

        Try
            str.Append("Select OrdemCompra.ObsPag_Ocp, ")
            str.Append("       OrdemCompra.ObsEntreg_Ocp, ")
            str.Append("       OrdemCompra.Obs_Ocp,  ")
            str.Append("       Adiantamento_ProcPar ")
            str.Append("FROM   dados_proc ")
            str.Append("       INNER JOIN OrdemCompra ")
            str.Append("            On  OrdemCompra.Empresa_Ocp = dados_proc.Empresa_proc ")
            str.Append("            And OrdemCompra.Obra_Ocp = dados_proc.Obra_Proc ")
            str.Append("            And OrdemCompra.NumeroOC_Ocp = dados_proc.OrdemCompra_Proc ")
            str.Append("       INNER JOIN DadosProcParam ")
            str.Append("            On  DadosProcParam.Empresa_ProcPar = dados_proc.Empresa_proc ")
            str.Append("            And DadosProcParam.Obra_ProcPar = dados_proc.Obra_Proc ")
            str.Append("            And DadosProcParam.NumProc_ProcPar = dados_proc.Num_Proc ")
            ' empresa and numProcesso are numeric parameters, so they are concatenated as numbers;
            ' only obra is text and has its quotes doubled.
            str.Append("WHERE  Empresa_proc = " & empresa)
            str.Append("       And Obra_Proc = '" & Replace(obra, "'", "''") & "'")
            str.Append("       AND Num_Proc = " & numProcesso)

            ' Only Dados_Proc is searched, so processes that exist only in ContasPagas return no
            ' row here.
            ordemCompra.loadDefaultView(str.ToString)

            Return ordemCompra
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Parses a comma-separated list whose items may be single-quoted, with '' as an escaped quote,
    ''' and rebuilds it as SQL string literals joined by ", ". Input "'1|A|10', '1|B''X|11'" becomes
    ''' the items 1|A|10 and 1|B'X|11, then the output "'1|A|10', '1|B''X|11'".
    ''' </summary>
    Private Shared Function MontarListaLiterais(lista As String) As String
        Dim itens As New List(Of String)
        Dim atual As New StringBuilder
        Dim dentroAspas As Boolean = False
        Dim i As Integer = 0
        ' A Nothing or empty list still produces one empty item, so the IN (...) list built from
        ' the result always holds at least one literal.
        If lista Is Nothing Then lista = String.Empty
        While i < lista.Length
            Dim c As Char = lista(i)
            ' Inside quotes, commas and spaces belong to the item; a doubled quote adds one quote
            ' and skips the second. A quote that is never closed makes the rest of the text one
            ' item.
            If dentroAspas Then
                If c = "'"c Then
                    If i + 1 < lista.Length AndAlso lista(i + 1) = "'"c Then
                        atual.Append("'"c)
                        i += 1
                    Else
                        dentroAspas = False
                    End If
                Else
                    atual.Append(c)
                End If
            ElseIf c = "'"c Then
                dentroAspas = True
            ElseIf c = ","c Then
                ' An unquoted comma ends the item, so a trailing comma adds an empty item.
                itens.Add(atual.ToString())
                atual.Clear()
            ElseIf Not Char.IsWhiteSpace(c) Then
                ' Whitespace outside quotes is dropped, so " 1 | A " becomes "1|A".
                atual.Append(c)
            End If
            i += 1
        End While
        ' Adds the last item, which has no comma after it.
        itens.Add(atual.ToString())

        Dim saida As New StringBuilder
        For Each item As String In itens
            If saida.Length > 0 Then saida.Append(", ")
            ' Quotes are doubled again on output, so each item is a valid literal no matter how it
            ' was written in the input.
            saida.Append("'").Append(item.Replace("'", "''")).Append("'")
        Next
        Return saida.ToString()
    End Function


End Class
