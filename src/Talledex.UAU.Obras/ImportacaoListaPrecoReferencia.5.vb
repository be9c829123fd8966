' Validates the 'Fornecedor' sheet of a reference price list import, received as an ADO Recordset,
' before anything is saved. It first checks the base columns and that the sheet has exactly one
' row. It then checks the list code against stored lists, the supplier against registered people
' and the list's suppliers, and the email. For type 1 lists it also checks contact, date range and
' the extra columns the list marks as mandatory. Findings go back to the caller through the ByRef
' parameters and a ResultadoExecucao whose Mensagem holds the error text grouped by sheet line.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Enumeradores
Imports Talledex.UAU.Comp.Utilitarios.Excel
Imports Talledex.UAU.DAL.FuncoesBase
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.BaseTypes
Imports UAUADODB

Partial Public Class ImportacaoListaPrecoReferencia

#Region "Métodos da classe"
    ''' <summary>
    ''' Returns Sucesso True only when no error text was collected. The caller also receives
    ''' codigoListaUAU, validouNumLista (True when the list-code checks added no error), fornecedor
    ''' (read only after those checks pass) and tipo (set only when the list exists and is open;
    ''' otherwise it keeps the value passed in).
    ''' </summary>
    Private Function ValidarTabelaFornecedor(ByVal fornecedores As Recordset, ByRef tipo As Byte, ByRef validouNumLista As Boolean, ByRef codigoListaUAU As String, ByRef fornecedor As String) As ResultadoExecucao
        Dim arquivoDeExcel As New ArquivoExcel
        Dim gerListaPrecoRef As New GerListaPrecoReferencia
        Dim listaPrecoRef As ListaPrecoReferencia
        Dim gerMail As New GerMailInterno
        Dim gerFornecedor As New GerPessoas
        Dim resultado As ResultadoExecucao
        Dim colunasEsperadas As List(Of String) = New List(Of String)
        Dim erros As New StringBuilder
        Dim mensagem As New StringBuilder
        Dim mensagemDuplicidades As String
        Dim linhasDuplicadas As List(Of Integer) = New List(Of Integer)
        Dim email As String
        Dim precoMinFOB As String
        Dim precoMinCIF As String
        Dim contato As String
        Dim Dtini As String
        Dim DtFim As String
        ' Becomes False once DataInicial fails its check, so the start/end comparison below is
        ' skipped and CDate is never called on invalid text.
        Dim ValidaSomenteDTExp As Boolean = True

        Try
            colunasEsperadas.Add("CodigoListaUAU")
            colunasEsperadas.Add("CodigoFornecedor")
            colunasEsperadas.Add("Email")

            ' Indent placed before every error line so the errors sit under the 'Linha' header
            ' added at the end.
            Dim motivo As String = "       "
            ' If a base column is missing, the method returns at once with only that message and
            ' no row checks run.
            resultado = arquivoDeExcel.ValidarColunas(fornecedores, colunasEsperadas, False)
            If Not resultado.Sucesso Then
                erros.Append(motivo)
                erros.Append(resultado.Mensagem)
                resultado.LimparMensagem()
                resultado.Mensagem = "  Planilha 'Fornecedor'"
                resultado.Mensagem = erros.ToString()
                Return resultado
            End If

            ' An ADO clone shares the data but has its own Filter and cursor, so the duplicate
            ' search below does not move the current row of fornecedores.
            Dim filtro As Recordset = fornecedores.Clone(LockTypeEnum.adLockUnspecified)

            ' Only the else branch reads fields, so a sheet with no rows or more than one row gets
            ' this single error and no field checks.
            If fornecedores.RecordCount <> 1 Then
                erros.AppendLine(String.Format("{0}Deve haver apenas um fornecedor por arquivo e não deve estar duplicado. Verifique.", motivo))
                mensagem.Append(erros)
                mensagem.AppendLine(" ")
            Else

                ' Concatenating with "" turns a Null cell into an empty string, so the checks work
                ' on a String.
                codigoListaUAU = fornecedores.Fields("CodigoListaUAU").Value & ""
                If Not CampoValido(codigoListaUAU, TipoDoCampo.Numerico, 0, False) Then
                    erros.AppendLine(String.Format("{0}O campo 'CodigoListaUAU' deve estar preenchido e no padrão correto. Deve ser numérico.", motivo))
                Else
                    ' The existence and status lookups run only for a non-blank code.
                    If Not (Trim(codigoListaUAU) = "") Then
                        If Not ValidarCodigo(codigoListaUAU).Sucesso Then
                            erros.AppendLine(String.Format("{0}O campo 'CodigoListaUAU' não deve conter espaços e/ou caracteres especiais (*, %, ', ª).", motivo))
                        Else
                            listaPrecoRef = gerListaPrecoRef.ConsultarListaPrecoReferenciaPorChave(codigoListaUAU)

                            If listaPrecoRef.RowCount = 0 Then
                                erros.AppendLine(String.Format("{0}O valor '{1}' do campo 'CodigoListaUAU' não está cadastrado no sistema. Verifique.", motivo, codigoListaUAU))
                            ElseIf (listaPrecoRef.DefaultView.Fields("Status_lpr").Value & "") <> "0" Then
                                erros.AppendLine(String.Format("{0}Só é possível realizar alterações para listas que estejam no estado '0 - Em aberto'.", motivo))
                            Else
                                ' Tipo_lpr decides whether the contact, date and mandatory-field
                                ' block further down runs; only the value 1 enables it.
                                tipo = listaPrecoRef.DefaultView.Fields("Tipo_lpr").Value & ""
                            End If
                        End If
                    End If
                End If

                ' At this point erros holds only list-code errors, so this flag reflects just
                ' those. The supplier, email and type-specific checks run only when it is True.
                validouNumLista = erros.Length = 0
                If validouNumLista Then
                    fornecedor = Trim(fornecedores.Fields("CodigoFornecedor").Value & "")
                    If Not CampoValido(fornecedor, TipoDoCampo.Numerico, 0, False) Then
                        erros.AppendLine(String.Format("{0}O campo 'CodigoFornecedor' deve estar preenchido e no padrão correto. Deve ser numérico.", motivo))
                    Else

                        If Not ValidarCodigo(fornecedor).Sucesso Then
                            erros.AppendLine(String.Format("{0}O campo 'CodigoFornecedor' não deve conter espaços e/ou caracteres especiais (*, %, ', ª).", motivo))
                        Else
                            ' Comparing the string with Integer.MaxValue converts it to a number.
                            ' OrElse skips the database query when the value is out of range; for
                            ' example "3000000000" is reported as not registered without a lookup.
                            If fornecedor > Integer.MaxValue OrElse fornecedor < 0 OrElse
                             gerFornecedor.ConsultarPessoasPorChave(fornecedor).RowCount = 0 Then
                                erros.AppendLine(String.Format("{0}O valor '{1}' do campo 'CodigoFornecedor' não está cadastrado no sistema. Verifique.", motivo, fornecedor))
                            ElseIf gerListaPrecoRef.ConsultarListaPrecoReferenciaFornPorChave(fornecedor, codigoListaUAU).DefaultView.RecordCount = 0 Then
                                erros.AppendLine(String.Format("{0}O valor '{1}' do campo 'CodigoFornecedor' deve existir na lista '{2}'.", motivo, fornecedor, codigoListaUAU))
                            Else
                                ' Counts rows that share this supplier and list. When there is
                                ' more than one, each matching bookmark plus one is listed, the
                                ' same offset used for the 'Linha' header below.
                                filtro.Filter = String.Format("CodigoFornecedor = {0} AND CodigoListaUAU = {1}", fornecedor, codigoListaUAU)
                                If filtro.RecordCount > 1 Then
                                    mensagemDuplicidades = String.Format("    O valor '{0}' do campo 'CodigoFornecedor' não deve estar repetido.", fornecedor)
                                    ' Skips the duplicate report when the same text is already in
                                    ' mensagem, so one supplier is not reported twice.
                                    If Not mensagem.ToString().Contains(mensagemDuplicidades) Then
                                        While (Not filtro.EOF)
                                            linhasDuplicadas.Add(filtro.Bookmark + 1)
                                            filtro.MoveNext()
                                        End While
                                        erros.AppendLine($"{mensagemDuplicidades}. Verifique as linhas ({String.Join(",", linhasDuplicadas.ToArray())}).")
                                        linhasDuplicadas.Clear()
                                    End If
                                End If
                                ' Clears the clone's filter so a later filter starts from all
                                ' rows.
                                filtro.Filter = ""
                            End If
                        End If
                    End If

                    ' Email is checked whatever the supplier outcome, but only after the list code
                    ' has validated.
                    email = Trim(fornecedores.Fields("Email").Value & "")
                    If Not CampoValido(email, TipoDoCampo.Texto, 400, False) Then
                        erros.AppendLine(String.Format("{0}O campo 'Email' deve estar preenchido e no padrão correto. Deve ter no máximo 400 caracteres", motivo))
                    ElseIf Not gerMail.ValidaEmail(email).Sucesso Then
                        erros.AppendLine(String.Format("{0}E-mail inválido. Caso queira cadastrar mais de um e-mail use ( ; ) para separar os endereços.", motivo))
                    End If

                    ' Adding to colunasEsperadas makes the next ValidarColunas call check the
                    ' three base columns plus contact and both dates. A missing column again
                    ' returns at once.
                    If tipo = 1 Then
                        colunasEsperadas.Add("Contato")
                        colunasEsperadas.Add("DataInicial")
                        colunasEsperadas.Add("DataFinal")

                        resultado = arquivoDeExcel.ValidarColunas(fornecedores, colunasEsperadas, False)
                        If Not resultado.Sucesso Then
                            erros.Append(motivo)
                            erros.Append(resultado.Mensagem)
                            resultado.LimparMensagem()
                            resultado.Mensagem = "  Planilha 'Fornecedor'"
                            resultado.Mensagem = erros.ToString()
                            Return resultado
                        End If

                        contato = Trim(fornecedores.Fields("Contato").Value & "")
                        If Not CampoValido(contato, TipoDoCampo.Texto, 100, True, True) Then
                            erros.AppendLine(String.Format("{0}O campo 'Contato' deve estar preenchido no padrão correto. Deve ter no máximo 100 caracteres.", motivo))
                        End If

                        Dtini = Trim(fornecedores.Fields("DataInicial").Value & "")
                        ' Excel may return dates as OLE Automation serial numbers. FromOADate
                        ' turns them into a DateTime, and assigning that to the String formats it
                        ' with the current culture before the date check.
                        If IsNumeric(Dtini) Then
                            Dtini = DateTime.FromOADate(CDbl(Dtini))
                        End If
                        If Not CampoValido(Dtini, TipoDoCampo.Data, 0, False) Then
                            erros.AppendLine(String.Format("{0}O campo 'DataInicial' deve estar preenchido e no padrão correto. Deve estar no formato dd/mm/aaaa.", motivo))
                            ValidaSomenteDTExp = False
                        End If

                        DtFim = Trim(fornecedores.Fields("DataFinal").Value & "")
                        If IsNumeric(DtFim) Then
                            DtFim = DateTime.FromOADate(CDbl(DtFim))
                        End If

                        If Not CampoValido(DtFim, TipoDoCampo.Data, 0, False) Then
                            erros.AppendLine(String.Format("{0}O campo 'DataFinal' deve estar preenchido e no padrão correto. Deve estar no formato dd/mm/aaaa.", motivo))
                        ElseIf ValidaSomenteDTExp AndAlso Dtini <> "" AndAlso DtFim <> "" AndAlso CDate(Dtini) > CDate(DtFim) Then
                            erros.AppendLine(String.Format("{0}A data inicial deve ser menor ou igual a data final.", motivo))
                        End If

                        ' The code already passed the numeric check above, so it can be converted
                        ' to Double for the mandatory-field query.
                        Dim campos As Recordset = gerListaPrecoRef.ConsultarCamposObrigatoriosPorCodigoLista(CDbl(codigoListaUAU)).DefaultView
                        If campos.RecordCount > 0 Then

                            ' Each Filter assignment replaces the previous one, so each
                            ' RecordCount shows whether that one field is mandatory for the list.
                            ' Only then is its column required.
                            campos.Filter = "Campo_lprio = 'FoneContato_lprf'"
                            If campos.RecordCount > 0 Then
                                colunasEsperadas.Add("FoneContato")
                            End If

                            campos.Filter = "Campo_lprio = 'ValorMinPedFOB_lprf'"
                            If campos.RecordCount > 0 Then
                                colunasEsperadas.Add("PrecoMinFOB")
                            End If

                            campos.Filter = "Campo_lprio = 'ValorMinPedCIF_lprf'"
                            If campos.RecordCount > 0 Then
                                colunasEsperadas.Add("PrecoMinCIF")
                            End If

                            ' Checks again with the list extended by the mandatory columns. On
                            ' failure, the filter and cursor of fornecedores are reset before
                            ' returning so the caller gets the sheet in its first-row state.
                            resultado = arquivoDeExcel.ValidarColunas(fornecedores, colunasEsperadas.ToList(), True)
                            If Not resultado.Sucesso Then
                                erros.Append(String.Format("{0}Há campos obrigatórios cadastrados para a lista {1} e que não estão preenchidos na planilha. Está faltando as colunas: {2}", motivo, codigoListaUAU, resultado.Mensagem))
                                resultado.LimparMensagem()
                                resultado.Mensagem = "  Planilha 'Fornecedores'"
                                resultado.Mensagem = erros.ToString()
                                fornecedores.Filter = ""
                                fornecedores.MoveFirst()
                                Return resultado
                            End If

                            ' These checks run only for columns added above, so a field that the
                            ' list does not mark as mandatory is never read. The contato variable
                            ' is reused for the phone, with an 11-character limit.
                            If colunasEsperadas.Contains("FoneContato") Then
                                contato = Trim(fornecedores.Fields("FoneContato").Value & "")
                                If Not CampoValido(contato, TipoDoCampo.Texto, 11, True, True) Then
                                    erros.AppendLine(String.Format("{0}O campo 'FoneContato' deve conter no máximo 11 caracteres.", motivo))
                                End If
                            End If

                            If colunasEsperadas.Contains("PrecoMinFOB") Then
                                precoMinFOB = Trim(fornecedores.Fields("PrecoMinFOB").Value & "")
                                If Not CampoValido(precoMinFOB, TipoDoCampo.Numerico, 0, False) Then
                                    erros.AppendLine(String.Format("{0}O campo 'PrecoMinFOB' deve estar preenchido e no padrão correto. Deve ser numérico.", motivo))
                                ElseIf Not precoMinFOB = "" AndAlso CDbl(precoMinFOB) < 0 Then
                                    erros.AppendLine(String.Format("{0}O valor do campo 'PrecoMinFOB' não deve ser negativo.", motivo))
                                End If
                            End If

                            If colunasEsperadas.Contains("PrecoMinCIF") Then
                                precoMinCIF = Trim(fornecedores.Fields("PrecoMinCIF").Value & "")
                                If Not CampoValido(precoMinCIF, TipoDoCampo.Numerico, 0, False) Then
                                    erros.AppendLine(String.Format("{0}O campo 'PrecoMinCIF' deve estar preenchido e no padrão correto. Deve ser numérico.", motivo))
                                ElseIf Not precoMinCIF = "" AndAlso CDbl(precoMinCIF) < 0 Then
                                    erros.AppendLine(String.Format("{0}O valor do campo 'PrecoMinCIF' não deve ser negativo.", motivo))
                                End If
                            End If
                        End If
                    End If
                End If

                ' Collected errors become a block headed by the sheet line (bookmark plus one),
                ' and erros is cleared after being copied.
                If (erros.Length > 0) Then
                    mensagem.AppendLine(String.Format("    Linha: {0}", fornecedores.Bookmark + 1))
                    mensagem.Append(erros)
                    mensagem.AppendLine(" ")
                    erros.Clear()
                End If
            End If

            ' Removes any filter and returns the cursor to the first row. MoveFirst runs only when
            ' there are rows, because ADO raises an error for MoveFirst on an empty recordset.
            fornecedores.Filter = ""
            If fornecedores.RecordCount > 0 Then
                fornecedores.MoveFirst()
            End If

            ' resultado here is the object from the last ValidarColunas call, so its Mensagem is
            ' set only when errors were found.
            If (mensagem.Length > 0) Then
                resultado.Mensagem = "  Planilha 'Fornecedor'"
                resultado.Mensagem = mensagem.ToString
            End If

            ' Success depends only on mensagem being empty, which holds every error gathered
            ' above.
            resultado.Sucesso = mensagem.Length = 0
            Return resultado

        Catch ex As Exception
            ' Rethrows with Throw alone, so the original stack trace is kept.
            Throw
        End Try

    End Function

#End Region
End Class
