' Checks every filled row of the 'Lista' sheet of a reference price list import before anything is
' saved, and returns one result that holds the errors of all rows. ValidarLista first checks that
' the expected columns exist, then goes through the rows in order. Field, duplicate and status
' errors for the current row gather in one buffer, and that buffer is moved under a row heading
' into a second buffer before the next row starts. Duplicate searches run on a clone of the
' recordset, so the main loop's position is never moved by them. Success means the second buffer
' stayed empty.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.MetodosGerais

Partial Public Class ImportacaoListaPrecoReferencia

    ''' <summary>
    ''' Gives back the same result object that ValidarColunas produced. When there are errors its
    ''' Mensagem carries the per-row report, and Sucesso is set only after every row has been
    ''' checked.
    ''' </summary>
    Private Function ValidarLista(lista As Recordset) As ResultadoExecucao

        Dim colunas As New List(Of String)
        Dim gerPrecoRef As New Comp.GerListaPrecoReferencia
        Dim arquivoExcel As New Comp.Utilitarios.Excel.ArquivoExcel
        Dim gerComposicao As New Comp.GerComposicoes
        Dim listaPreco As New Repositorio.ListaPrecoReferencia
        Dim composicao As Repositorio.Composicoes

        ' erros holds only the current row's messages and is cleared after each row. detalhe
        ' gathers every row's messages with their headings and decides success at the end.
        Dim erros As New StringBuilder()
        Dim detalhe As New StringBuilder()

        Dim codigoListaUAU As String
        Dim numeroLista As String
        Dim dataValidade As String
        Dim tipoLista As String
        Dim servicoFrete As String
        Dim uf As String
        Dim status As String
        Dim listasDuplicadas As Recordset
        ' Reused for each duplicate report and cleared right after it is written, so row numbers
        ' from one key never leak into the next report.
        Dim linhasDuplicadas As New List(Of Integer)
        ' True only when CodigoListaUAU is blank and valid, meaning the row creates a new list
        ' instead of changing an existing one.
        Dim validaDisableComponents As Boolean
        Dim existeListaDuplicada As String = String.Empty
        ' True only when this row's code passed every check, exists in the system and is not
        ' repeated in the sheet. Only then may the status rules read listaPreco.
        Dim consultaListaPrecoRef As Boolean
        ' Cleared when Tipo is invalid, so the rule about moving to status 3 is not checked
        ' against a type that cannot be trusted.
        Dim aprovar As Boolean = True

        Try

            ' The ValidarColunas call below checks the sheet against these names. If it fails, no
            ' row is read at all.
            colunas.Add("CodigoListaUAU")
            colunas.Add("NumeroLista")
            colunas.Add("DescricaoLista")
            colunas.Add("DataValidade")
            colunas.Add("CondicoesPagamento")
            colunas.Add("Status")
            colunas.Add("Tipo")
            colunas.Add("Objeto")
            colunas.Add("DiasParaPagamento")
            colunas.Add("ServicoFrete")
            colunas.Add("UF")
            colunas.Add("ControlarEstoque")
            colunas.Add("AcompanharEntrega")
            colunas.Add("AtualizarPrecoMeta")
            colunas.Add("TextoEmail")

            Dim identacao As String = "       "

            Dim retorno = arquivoExcel.ValidarColunas(lista, colunas, False)

            If Not retorno.Sucesso Then

                erros.Append(identacao)
                erros.Append(retorno.Mensagem)
                retorno.LimparMensagem()
                retorno.Mensagem = "  Planilha 'Lista'"
                retorno.Mensagem = erros.ToString()

                Return retorno
            End If

            ' Duplicate checks set Filter on this clone and clear it afterwards, so the loop over
            ' lista keeps its cursor and goes on through every row.
            listasDuplicadas = lista.Clone(-1)

            While Not lista.EOF

                ' Rows that the Excel helper reports as empty are skipped without any message and
                ' without a "Linha" heading.
                If arquivoExcel.LinhaVaziaExcel(lista.Fields()) Then
                    lista.MoveNext()
                    Continue While
                End If

                ' These flags are reset for each row, so one row's outcome cannot carry over into
                ' the status checks of the next row.
                consultaListaPrecoRef = False
                validaDisableComponents = False
                aprovar = True

                codigoListaUAU = lista.Fields("CodigoListaUAU").Value & ""
                If Not CampoValido(codigoListaUAU, Comp.Enumeradores.TipoDoCampo.Numerico, 0, True, True, "") Then
                    erros.AppendLine($"{identacao}O campo 'CodigoListaUAU' deve estar preenchido no padrão correto. Deve ser numérico.")
                ElseIf Trim(codigoListaUAU) <> "" Then
                    If Not ValidarCodigo(codigoListaUAU, False, "", True).Sucesso Then
                        erros.AppendLine($"{identacao}O campo 'CodigoListaUAU' não deve conter espaços e/ou caracteres especiais (*, %, ', ª).")
                    Else
                        listaPreco = gerPrecoRef.ConsultarListaPrecoReferenciaPorChave(CInt(codigoListaUAU))
                        If listaPreco.RowCount = 0 Then
                            erros.AppendLine($"{identacao}O valor '{codigoListaUAU}' do campo 'CodigoListaUAU' não está cadastrado no sistema. Verifique.")
                        Else
                            ' The filter counts every sheet row with this code. A count above one
                            ' means the code repeats. For example, code 15 in rows 3 and 7 gives
                            ' "Verifique as linhas (3,7)".
                            listasDuplicadas.Filter = $"CodigoListaUAU = {codigoListaUAU}"
                            If listasDuplicadas.RecordCount > 1 Then
                                existeListaDuplicada = $"    O valor '{codigoListaUAU}' do campo 'CodigoListaUAU' não deve estar repetido"
                                ' detalhe already holds the earlier rows' messages. The repeat
                                ' message is therefore written once, on the first repeated row
                                ' reached, and the later rows with the same code stay silent.
                                If Not detalhe.ToString().Contains(existeListaDuplicada) Then
                                    While Not listasDuplicadas.EOF
                                        ' Bookmark + 1 is the row number shown to the user. The
                                        ' same formula is used for the "Linha" heading, so both
                                        ' numbers agree.
                                        linhasDuplicadas.Add(listasDuplicadas.Bookmark + 1)
                                        listasDuplicadas.MoveNext()
                                    End While
                                    erros.AppendLine($"{existeListaDuplicada}. Verifique as linhas ({String.Join(",", linhasDuplicadas.ToArray())}).")
                                    linhasDuplicadas.Clear()
                                End If
                            Else
                                consultaListaPrecoRef = True
                            End If
                            ' The filter is cleared so the next search on the clone starts from
                            ' all rows.
                            listasDuplicadas.Filter = ""
                        End If
                    End If

                Else
                    validaDisableComponents = True
                End If

                ' NumeroLista is required. It is checked for repeats within the sheet in the same
                ' way as the code, but it is not looked up in the system.
                numeroLista = lista.Fields("NumeroLista").Value & ""
                If Not CampoValido(numeroLista, Comp.Enumeradores.TipoDoCampo.Numerico, 0, False, False, "") Then
                    erros.AppendLine($"{identacao}O campo 'NumeroLista' deve estar preenchido e no padrão correto. Deve ser numérico.")
                ElseIf Not ValidarCodigo(numeroLista, False, "", True).Sucesso Then
                    erros.AppendLine($"{identacao}O campo 'NumeroLista' não deve conter espaços e/ou caracteres especiais (*, %, ', ª).")
                Else
                    listasDuplicadas.Filter = $"NumeroLista = {numeroLista}"
                    If listasDuplicadas.RecordCount > 1 Then
                        existeListaDuplicada = $"    O valor '{numeroLista}' do campo 'NumeroLista' não deve estar repetido"
                        If Not detalhe.ToString().Contains(existeListaDuplicada) Then
                            While Not listasDuplicadas.EOF
                                linhasDuplicadas.Add(listasDuplicadas.Bookmark + 1)
                                listasDuplicadas.MoveNext()
                            End While
                            erros.AppendLine($"{existeListaDuplicada}. Verifique as linhas ({String.Join(",", linhasDuplicadas.ToArray())}).")
                            linhasDuplicadas.Clear()
                        End If
                    End If
                    listasDuplicadas.Filter = ""
                End If

                If Not CampoValido(lista.Fields("DescricaoLista").Value & "", Comp.Enumeradores.TipoDoCampo.Texto, 500, False, False, "") Then
                    erros.AppendLine($"{identacao}O campo 'DescricaoLista' deve estar preenchido e no padrão correto. Deve ter no máximo 500 caracteres.")
                End If

                dataValidade = lista.Fields("DataValidade").Value() & ""
                ' CDate only runs after CampoValido has accepted the text as a date, so a bad date
                ' gives a message instead of an exception.
                If Not CampoValido(dataValidade, Comp.Enumeradores.TipoDoCampo.Data, 0, False, False, "") Then
                    erros.AppendLine($"{identacao}O campo 'dataValidade' deve estar preenchido e no padrão correto. Deve estar no formato dd/mm/aaaa e não deve ser inferior a data atual.")
                ElseIf CDate(dataValidade) < Today Then
                    erros.AppendLine($"{identacao}O valor '{dataValidade}' do campo 'dataValidade' não deve ser inferior a data atual.")
                End If

                If Not CampoValido(lista.Fields("CondicoesPagamento").Value & "", Comp.Enumeradores.TipoDoCampo.Texto, 500, True, True, "") Then
                    erros.AppendLine($"{identacao}O campo 'CondicoesPagamento' deve estar preenchido no padrão correto. Deve ter no máximo 500 caracteres.")
                End If

                tipoLista = lista.Fields("Tipo").Value & ""
                ' A length of 1 with the allowed characters "01" limits Tipo to 0 or 1. The CDbl
                ' below runs only after this check passes.
                If Not CampoValido(tipoLista, Comp.Enumeradores.TipoDoCampo.Texto, 1, False, False, "01") Then
                    erros.AppendLine($"{identacao}O campo 'Tipo' deve estar preenchido e no padrão correto. Deve ter valor 0 ou 1. Sendo 0 (básica) ou 1 (Acordo corporativo).")
                    aprovar = False
                ElseIf CDbl(tipoLista) = 1 Then
                    If Not CampoValido(lista.Fields("Objeto").Value & "", Comp.Enumeradores.TipoDoCampo.Texto, 150, False, False, "") Then
                        erros.AppendLine($"{identacao}O campo 'Objeto' deve estar preenchido no padrão correto. Deve ter no máximo 150 caracteres.")
                    End If

                    If Not CampoValido(lista.Fields("DiasParaPagamento").Value & "", Comp.Enumeradores.TipoDoCampo.Numerico, 0, False, False, "") Then
                        erros.AppendLine($"{identacao}O campo 'DiasParaPagamento' deve estar preenchido no padrão correto. Deve ser númerico positivo.")
                    End If

                    servicoFrete = lista.Fields("ServicoFrete").Value & ""
                    If Not CampoValido(servicoFrete, Comp.Enumeradores.TipoDoCampo.Texto, 10, True, True, "") Then
                        erros.AppendLine($"{identacao}O campo 'ServicoFrete' deve estar preenchido no padrão correto. Deve ter no máximo 10 caracteres.")
                    ElseIf Not ValidarCodigo(servicoFrete, False, "", False).Sucesso Then
                        erros.AppendLine($"{identacao}O campo 'ServicoFrete' não deve conter espaços e/ou caracteres especiais (*, %, ', ª).")
                    ElseIf servicoFrete <> String.Empty Then
                        composicao = gerComposicao.ConsultarComposicoesPorChave(servicoFrete)
                        If composicao.RowCount = 0 Then
                            erros.AppendLine($"{identacao}O valor '{servicoFrete}' do campo 'ServicoFrete' não está cadastrado no sistema. Verifique.")
                        Else
                            If (composicao.GetColumn("Cap_Comp") & "") = "" Then
                                erros.AppendLine($"{identacao}O serviço '{servicoFrete}' para geração do pedido de frete não possui CAP no cadastro de composições gerais. Verifique!")
                            End If
                        End If
                    End If

                    uf = lista.Fields("UF").Value & ""
                    If Not CampoValido(uf, Comp.Enumeradores.TipoDoCampo.Texto, 5, False, False, "") Then
                        erros.AppendLine($"{identacao}O campo 'UF' deve estar preenchido e no padrão correto. Deve ter no máximo 5 caracteres.")
                    ElseIf Not ValidarCodigo(uf, False, "", True).Sucesso Then
                        erros.AppendLine($"{identacao}O campo 'UF' não deve conter espaços e/ou caracteres especiais (*, %, ', ª).")
                    ElseIf Not VerificarSeUFexiste(uf) Then
                        erros.AppendLine($"{identacao}O valor '{uf}' do campo 'Uf' não está cadastrado no sistema ou não está ativo. O código UF deve estar vinculado a nação. Verifique.")
                    End If

                    If Not CampoValido(lista.Fields("ControlarEstoque").Value & "", Comp.Enumeradores.TipoDoCampo.Texto, 1, False, False, "01") Then
                        erros.AppendLine($"{identacao}O campo 'ControlarEstoque' deve estar preenchido e no padrão correto. Deve ter valor 0 ou 1. Sendo 0 (não) ou 1 (sim).")
                    End If

                    If Not CampoValido(lista.Fields("AcompanharEntrega").Value & "", Comp.Enumeradores.TipoDoCampo.Texto, 1, False, False, "01") Then
                        erros.AppendLine($"{identacao}O campo 'AcompanharEntrega' deve estar preenchido e no padrão correto. Deve ter valor 0 ou 1. Sendo 0 (não) ou 1 (sim).")
                    End If

                    If Not CampoValido(lista.Fields("AtualizarPrecoMeta").Value & "", Comp.Enumeradores.TipoDoCampo.Texto, 1, False, False, "01") Then
                        erros.AppendLine($"{identacao}O campo 'AtualizarPrecoMeta' deve estar preenchido e no padrão correto. Deve ter valor 0 ou 1. Sendo 0 (não) ou 1 (sim).")
                    End If
                End If

                ' TextoEmail is optional. It is length-checked only after Trim, so a value made
                ' only of spaces counts as empty.
                Dim emailTexto As String = Trim(lista.Fields("TextoEmail").Value & "")
                If Not String.IsNullOrEmpty(emailTexto) Then
                    If Len(emailTexto) < 10 OrElse Len(emailTexto) > 500 Then
                        erros.AppendLine($"{identacao}O campo 'TextoEmail' deve conter no mínimo 10 caracteres e no máximo 500 caracteres.")
                    End If
                End If

                ' Status is trimmed before both the "0123" check and the comparisons with "0" to
                ' "3" below.
                status = Trim(lista.Fields("Status").Value & "")
                If Not CampoValido(status, Comp.Enumeradores.TipoDoCampo.Texto, 1, False, False, "0123") Then
                    erros.AppendLine($"{identacao}O campo 'Status' deve estar preenchido e no padrão correto. Deve ter o valor 0 (Em aberto), 1 (Em análise), 2 (Aprovada) ou 3 (Migrado).")
                ElseIf validaDisableComponents = False Then
                    ' Runs when the sheet status differs from the stored Status_lpr. The branches
                    ' are tried in order, so a stored status of 3 is caught by the third branch
                    ' for any target except 1 from 0.
                    If consultaListaPrecoRef AndAlso listaPreco.RowCount <> 0 AndAlso listaPreco.Status_lpr <> CDbl(status) Then
                        If listaPreco.Status_lpr = 0 And status = "1" Then
                            erros.AppendLine($"{identacao}Não é permitido alterar o status da lista de <0 - Em aberto> para <1 - Em análise>.")
                            erros.AppendLine($"{identacao}A mudança de status para <1 - Em análise> ocorre quando é gravado os preços de origem para os itens na tela de análise.")
                        ElseIf status = "2" AndAlso listaPreco.Status_lpr <> 3 Then
                            erros.AppendLine($"{identacao}Não é possível alterar o status da lista para <2 - Aprovado> via planilha. Para aprovar a lista utilize o botão <Aprovar> na tela de lista preço referência.")
                        ElseIf listaPreco.Status_lpr = 3 Then
                            erros.AppendLine($"{identacao}Não é permitido realizar a alteração do status de uma lista migrada via planilha.")
                        ElseIf aprovar Then
                            ' The move to 3 passes only when the stored list is approved (2) and
                            ' of type 0, and the sheet sets Tipo to 1. For example, stored 2/0
                            ' with sheet Tipo 1 and Status 3 gives no error.
                            If status = "3" AndAlso (listaPreco.Status_lpr <> 2 OrElse listaPreco.Tipo_lpr <> 0 OrElse tipoLista <> "1") Then
                                erros.AppendLine($"{identacao}Não é permitido realizar a alteração do status para <3 - Migrado> via planilha.")
                                erros.AppendLine($"{identacao}A alteração do status para <3 - Migrado> é realizado quando a lista estiver aprovada e estiver alterando o tipo da lista de <0 - Básica> para <1 - Acordo corp.>.")
                            End If
                        End If
                    ElseIf consultaListaPrecoRef AndAlso listaPreco.RowCount <> 0 Then
                        If status = "2" OrElse status = "3" Then
                            erros.AppendLine($"{identacao}Não é permitido realizar alterações quando a lista de preço referência já encontra-se aprovada ou migrada.")
                        ElseIf status = "1" Then
                            erros.AppendLine($"{identacao}Só é permitido realizar alterações na lista via planilha quando o status for <0 - Em aberto>.")
                        End If

                    End If
                Else
                    ' Reached when the code is blank, so the row creates a new list, which must
                    ' start at status 0.
                    If status <> "0" Then
                        erros.AppendLine($"{identacao}Não é possível criar uma nova lista com status diferente de <0 - Em aberto>.")
                    End If
                End If

                ' A row with no messages adds nothing to detalhe. A row with errors gets a "Linha"
                ' heading, its messages and a blank separator line.
                If erros.Length > 0 Then
                    detalhe.AppendLine($"    Linha: {lista.Bookmark + 1}")
                    detalhe.Append(erros)
                    detalhe.AppendLine(" ")
                    erros.Clear()
                End If

                lista.MoveNext()

            End While

            ' The filter is cleared and the cursor goes back to the first row, so code reading
            ' lista after this call starts from the beginning. MoveFirst is skipped on an empty
            ' recordset.
            lista.Filter = ""
            If lista.RecordCount > 0 Then
                lista.MoveFirst()
            End If

            If detalhe.Length > 0 Then
                retorno.Mensagem = "  Planilha 'Lista'"
                retorno.Mensagem = detalhe.ToString()
            End If

            retorno.Sucesso = (detalhe.Length = 0)

            Return retorno
        Catch ex As Exception
            ' Exceptions are passed on unchanged, so the caller sees the original error rather
            ' than a ResultadoExecucao.
            Throw
        End Try


    End Function

End Class
