' Validates each row of the 'Fornecedores' sheet (a list number, a supplier code, contact data, a
' status, minimum FOB/CIF values and a delivery date range) and gathers every problem into one
' report grouped by row. First the required columns are checked, and a missing column ends the
' call at once. Then each non-empty row is read in order. Field errors for the current row build
' up in sbErrosGeral and move under a "Linha:" header in sbLinhaErro at the end of the row. The
' lista and itensForn recordsets are filtered to look up the list and the supplier's distribution,
' and a clone of the sheet is used to find repeated supplier and list pairs.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Enumeradores
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.Comp.Utilitarios.Excel

Partial Public Class ImportacaoListaPrecoReferencia

    ''' <summary>
    ''' Returns a ResultadoExecucao whose Sucesso is True only when no row produced an error. On
    ''' failure, Mensagem holds the per-row report. Errors are reported, not thrown, and the sheet
    ''' recordset is left unfiltered at its first record.
    ''' </summary>
    Private Function ValidarFornecedores(ByVal lista As UAUADODB.Recordset, ByVal fornecedores As UAUADODB.Recordset, ByVal itensForn As UAUADODB.Recordset) As ResultadoExecucao
        Dim arquivo As New ArquivoExcel()
        Dim geraMail As New Comp.GerMailInterno()
        Dim geraPessoa As New GerPessoas()
        Dim geraInsumo As New GerInsumosGeral()

        Dim colunas As New List(Of String)
        Dim sbErrosGeral As New StringBuilder
        Dim sbLinhaErro As New StringBuilder
        Dim sbDescErro As String
        Dim linhasComErro As New List(Of Integer)
        Dim linha As String
        Dim codigo As String = ""
        Dim fornecedor As String = ""
        Dim email As String = ""
        Dim valorFOB As String = ""
        Dim valorCIF As String = ""
        Dim dtEntregaIni As String = ""
        Dim dtEntregaFin As String = ""
        Dim recFornAux As UAUADODB.Recordset
        Dim isDtEntregaIniValida As Boolean = True
        Dim isFornValido As Boolean = True
        Dim isNumeroListaValido As Boolean = False
        Dim resultado As ResultadoExecucao

        Try
            ' Every name here must be a column of the sheet, or the method stops before reading
            ' any row.
            colunas.Add("NumeroLista")
            colunas.Add("Fornecedor")
            colunas.Add("Email")
            colunas.Add("Contato")
            colunas.Add("FoneContato")
            colunas.Add("Status")
            colunas.Add("ValorMinimoFOB")
            colunas.Add("ValorMinimoCIF")
            colunas.Add("DataInicial")
            colunas.Add("DataFinal")

            ' Indent placed before each field message so that it nests under its "Linha:" header
            ' in the report.
            Dim caracterIdentacao As String = "       "
            resultado = arquivo.ValidarColunas(fornecedores, colunas, False)
            If Not resultado.Sucesso Then
                sbErrosGeral.Append(caracterIdentacao)
                sbErrosGeral.Append(resultado.Mensagem)
                ' A failed column check returns right away with only the indented column message,
                ' so no row is checked.
                resultado.LimparMensagem()
                resultado.Mensagem = "  Planilha 'Fornecedores'"
                resultado.Mensagem = sbErrosGeral.ToString
                Return resultado
            End If

            ' A separate clone lets the duplicate search filter and walk the sheet without moving
            ' the cursor of the main loop.
            recFornAux = fornecedores.Clone(UAUADODB.LockTypeEnum.adLockUnspecified)

            While Not fornecedores.EOF
                ' Fully empty rows are skipped with no message, so blank gaps in the spreadsheet
                ' are tolerated.
                If arquivo.LinhaVaziaExcel(fornecedores.Fields) Then
                    GoTo proximaLinha
                End If

                ' These flags are reset for each row so that one row's list-number result does not
                ' leak into the next.
                isFornValido = True
                isDtEntregaIniValida = True
                isNumeroListaValido = False

                '+ NumeroLista
                linha = Trim(fornecedores.Fields("NumeroLista").Value & "")
                ' The list number must be numeric, must contain no special characters and must
                ' exist in lista. Only the last check sets isNumeroListaValido, while any failure
                ' clears isFornValido.
                If Not CampoValido(linha, TipoDoCampo.Numerico, 0, False, False, "") Then
                    sbErrosGeral.AppendLine(String.Format("{0}O campo 'NumeroLista' deve estar preenchido e no padrão correto. Deve ser numérico.", caracterIdentacao))
                    isFornValido = False
                ElseIf Not ValidarCodigo(linha, False, "", True).Sucesso Then
                    sbErrosGeral.AppendLine(String.Format("{0}O campo 'NumeroLista' não deve conter espaços e/ou caracteres especiais (*, %, ', ª).", caracterIdentacao))
                    isFornValido = False
                Else
                    isNumeroListaValido = True
                    ' The filter is built straight from the cell text. That text has already
                    ' passed the numeric and character checks above.
                    lista.Filter = String.Format("NumeroLista = {0}", linha)
                    If lista.RecordCount = 0 Then
                        sbErrosGeral.AppendLine(String.Format("{0}O valor '{1}' do campo 'NumeroLista' não existe na tabela 'Lista'. Verifique.", caracterIdentacao, linha))
                        isFornValido = False
                    End If
                End If
                ' The list number is kept even when invalid, but the pair checks below use it only
                ' when isNumeroListaValido is True.
                codigo = linha

                '+ Fornecedor
                linha = Trim(fornecedores.Fields("Fornecedor").Value & "")
                If Not CampoValido(linha, TipoDoCampo.Numerico, 0, False, False, "") Then
                    sbErrosGeral.AppendLine(String.Format("{0}O campo 'Fornecedor' deve estar preenchido e no padrão correto. Deve ser numérico.", caracterIdentacao))
                ElseIf Not ValidarCodigo(linha, False, "", True).Sucesso Then
                    sbErrosGeral.AppendLine(String.Format("{0}O campo 'Fornecedor' não deve conter espaços e/ou caracteres especiais (*, %, ', ª).", caracterIdentacao))
                ElseIf geraPessoa.ConsultarPessoasPorChave(CInt(linha)).RowCount = 0 Then
                    sbErrosGeral.AppendLine(String.Format("{0}O valor '{1}' do campo 'Fornecedor' não está cadastrado no sistema. Verifique.", caracterIdentacao, linha))
                ElseIf isNumeroListaValido Then
                    fornecedor = linha
                    With recFornAux
                        ' Counting the clone's records that match this supplier and list pair
                        ' finds repeated rows in the sheet itself.
                        .Filter = String.Format("Fornecedor = {0} AND NumeroLista = {1}", fornecedor, codigo)
                        ' Duplicates are checked even when NumeroLista is not in the Lista sheet. The
                        ' distribution check below runs only when isFornValido is still True.
                        If .RecordCount > 1 Then
                            sbDescErro = String.Format("    O valor '{0}' do campo 'Fornecedor' não deve estar repetido.", fornecedor)

                            ' Each repeated row finds the same pair, so the message is added only
                            ' while no earlier row's report already contains it. For example, if
                            ' rows 3 and 5 repeat, row 3 carries "Verifique as linhas (3,5)" and
                            ' row 5 adds nothing.
                            If Not sbLinhaErro.ToString().Contains(sbDescErro) Then
                                Do While Not .EOF
                                    ' Bookmark + 1 gives the same row numbers as the "Linha:"
                                    ' header, so the listed lines match the report.
                                    linhasComErro.Add(CInt(.Bookmark + 1))
                                    .MoveNext()
                                Loop
                                sbErrosGeral.AppendLine(String.Format("{0}. Verifique as linhas ({1}).", sbDescErro, String.Join(",", linhasComErro.ToArray())))
                                ' The list is cleared so the next duplicate message starts empty.
                                linhasComErro.Clear()
                            End If
                        ElseIf isFornValido Then
                            ' The distribution check runs only when itensForn has both key
                            ' columns. Without them it is silently skipped, not reported.
                            If arquivo.ValidarColunas(itensForn, New List(Of String) From {"NumeroLista", "Fornecedor"}, False).Sucesso Then
                                With itensForn
                                    .Filter = String.Format("NumeroLista = {0} AND Fornecedor = {1}", codigo, fornecedor)
                                    If .RecordCount = 0 Then
                                        sbErrosGeral.AppendLine(String.Format("{0}O fornecedor '{1}' não possui distribuição para a lista de número {2}. Verifique a tabela ItensFornecedores.", caracterIdentacao, fornecedor, codigo))
                                    End If
                                    ' The filter is cleared so later lookups and callers see all
                                    ' of itensForn.
                                    .Filter = ""
                                End With
                            End If
                        End If

                        ' The clone's filter is cleared so the next row's duplicate filter starts
                        ' from the whole sheet.
                        .Filter = ""
                    End With
                End If

                '+ Email
                linha = Trim(fornecedores.Fields("Email").Value & "")
                If Not CampoValido(linha, TipoDoCampo.Texto, 0, True, True, "") Then
                    sbErrosGeral.AppendLine(String.Format("{0}O campo 'Email' deve estar preenchido no padrão correto.", caracterIdentacao))
                ElseIf Not geraMail.ValidaEmail(linha).Sucesso Then
                    sbErrosGeral.AppendLine(String.Format("{0}E-mail inválido. Caso queira cadastrar mais de um e-mail use ( ; ) para separar os endereços.", caracterIdentacao))
                End If
                email = linha

                '+ Contato
                linha = Trim(fornecedores.Fields("Contato").Value & "")
                If Not CampoValido(linha, TipoDoCampo.Texto, 100, True, True, "") Then
                    sbErrosGeral.AppendLine(String.Format("{0}O campo 'Contato' deve estar preenchido no padrão correto. Deve ter no máximo 100 caracteres", caracterIdentacao))
                End If

                '+ FoneContato
                linha = Trim(fornecedores.Fields("FoneContato").Value & "")
                If Not CampoValido(linha, TipoDoCampo.Texto, 11, True, True, "") Then
                    sbErrosGeral.AppendLine(String.Format("{0}O campo 'FoneContato' deve conter no máximo 11 caracteres", caracterIdentacao))
                End If

                '+ Status
                linha = Trim(fornecedores.Fields("Status").Value & "")
                ' Per its message, Status takes one character from "01", so only 0 or 1 is
                ' accepted.
                If Not CampoValido(linha, TipoDoCampo.Texto, 1, False, False, "01") Then
                    sbErrosGeral.AppendLine(String.Format("{0}O campo 'Status' deve estar preenchido e no padrão correto. Deve ter o valor 0 (Em aberto) ou 1 (Finalizada).", caracterIdentacao))
                End If

                '+ ValorMinimoFOB
                linha = Trim(fornecedores.Fields("ValorMinimoFOB").Value & "")
                If Not CampoValido(linha, TipoDoCampo.Numerico, 0, True, True, "") Then
                    sbErrosGeral.AppendLine(String.Format("{0}O campo 'ValorMinimoFOB' deve estar preenchido no padrão correto. Deve ser numérico.", caracterIdentacao))
                ElseIf linha <> "" Then
                    If CDbl(linha) < 0 Then
                        sbErrosGeral.AppendLine(String.Format("{0}O valor do campo 'ValorMinimoFOB' não deve ser negativo.", caracterIdentacao))
                    End If
                End If
                valorFOB = linha

                '+ ValorMinimoCIF
                linha = Trim(fornecedores.Fields("ValorMinimoCIF").Value & "")
                If Not CampoValido(linha, TipoDoCampo.Numerico, 0, True, True, "") Then
                    sbErrosGeral.AppendLine(String.Format("{0}O campo 'ValorMinimoCIF' deve estar preenchido no padrão correto. Deve ser numérico.", caracterIdentacao))
                ElseIf linha <> "" Then
                    If CDbl(linha) < 0 Then
                        sbErrosGeral.AppendLine(String.Format("{0}O valor do campo 'ValorMinimoCIF' não deve ser negativo.", caracterIdentacao))
                    End If
                End If
                valorCIF = linha

                '+ DataInicial
                linha = Trim(fornecedores.Fields("DataInicial").Value & "")
                If Not CampoValido(linha, TipoDoCampo.Data, 0, True, True, "") Then
                    sbErrosGeral.AppendLine(String.Format("{0}O campo 'DataInicial' deve estar preenchido no padrão correto. Deve estar no formato dd/mm/aaaa.", caracterIdentacao))
                    isDtEntregaIniValida = False
                End If
                dtEntregaIni = linha

                '+ DataFinal
                linha = Trim(fornecedores.Fields("DataFinal").Value & "")
                If Not CampoValido(linha, TipoDoCampo.Data, 0, True, True, "") Then
                    sbErrosGeral.AppendLine(String.Format("{0}O campo 'DataFinal' deve estar preenchido no padrão correto. Deve estar no formato dd/mm/aaaa.", caracterIdentacao))
                ElseIf isDtEntregaIniValida AndAlso dtEntregaIni <> "" AndAlso linha <> "" AndAlso CDate(dtEntregaIni) > CDate(linha) Then
                    sbErrosGeral.AppendLine(String.Format("{0}A data inicial deve ser menor ou igual a data final.", caracterIdentacao))
                End If
                dtEntregaFin = linha

                ' Only rows with at least one message get a header, so valid rows leave no trace
                ' in the report.
                If sbErrosGeral.Length > 0 Then
                    sbLinhaErro.AppendLine(String.Format("    Linha: {0}", fornecedores.Bookmark + 1))
                    sbLinhaErro.Append(sbErrosGeral)
                    sbLinhaErro.AppendLine(" ")
                    ' The row buffer is emptied so the next row's messages and header start clean.
                    sbErrosGeral.Clear()
                End If

' Empty rows jump here, skipping the validations and the header logic.
proximaLinha:
                fornecedores.MoveNext()
            End While
            ' The sheet is unfiltered and rewound so a later pass can read it from the start.
            fornecedores.Filter = ""
            If fornecedores.RecordCount > 0 Then fornecedores.MoveFirst()

            ' Mensagem is set only when some row failed. Otherwise the result from the earlier
            ' successful column check is returned with only Sucesso updated.
            If sbLinhaErro.Length > 0 Then
                resultado.Mensagem = "  Planilha 'Fornecedores'"
                resultado.Mensagem = sbLinhaErro.ToString
            End If

            resultado.Sucesso = (sbLinhaErro.Length = 0)

            Return resultado
        Catch ex As Exception
            ' Exceptions, for example from a lookup, reach the caller unchanged.
            Throw
        End Try
    End Function

End Class
