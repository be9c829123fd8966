' Validates the item rows of a supplier reference price list spreadsheet, read as an ADO
' recordset, and gathers every problem into one result. ValidarTabelaItens first checks that the
' base columns exist. It then walks each non-blank row, checking the item code and price, and for
' tipo 1 also delivery days and the columns the list marks as mandatory, found once through
' ObterCamposObrigatoriosPorLista. Tax fields are checked by ValidarCamposImpostosItem against a
' DataSet copy of the same rows. Errors are grouped per row, and the recordset is left unfiltered
' on its first record for the caller.
Imports System.Net.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Enumeradores
Imports Talledex.UAU.Comp.Utilitarios.Excel
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports UAU.CalculoParcelas.CalculoParcelas
Imports UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Reports.Services
Imports UAU.Dal.Interfaces
Imports UAU.TeldeLin.Service

Partial Public Class ImportacaoListaPrecoReferencia

#Region "Métodos Privados de Validação "

    ''' <summary>
    ''' Returns a ResultadoExecucao whose Sucesso is true only when no row produced an error, with
    ''' Mensagem holding the errors grouped by row. validouCodigoLista gates every check that relies
    ''' on numListaForn and numFornecedor naming a real list and supplier. tipo is ByRef but only
    ''' read here.
    ''' </summary>
    Private Function ValidarTabelaItens(itensForn As UAUADODB.Recordset, ByRef tipo As Byte, validouCodigoLista As Boolean, numListaForn As String, numFornecedor As String) As Comp.ResultadoExecucao

        Dim arquivoExcel As New Utilitarios.Excel.ArquivoExcel
        Dim gerMailInterno As New GerMailInterno
        Dim gerPessoas As New GerPessoas
        Dim gerInsumosGeral As New GerInsumosGeral
        Dim gerListaPrecoReferencia As New GerListaPrecoReferencia

        Dim colunasSistema As New List(Of String)
        Dim colunasObrigatorias As New List(Of String)
        Dim erros As New Text.StringBuilder
        Dim errosGerais As New Text.StringBuilder()

        Dim strCodigoFornecedor As String
        Dim strCodigoGeralItem As String
        Dim strQuantMinima As String = ""
        Dim strDiasEntrega As String
        Dim strPreco As String
        Dim strMultiplo As String
        Dim strCodigoListaUAU As String

        Dim rsCamposObrigatorios As UAUADODB.Recordset
        Dim itensInsumosGeral As Repositorio.InsumosGeral

        ' Makes the list's mandatory-field lookup run once per call, on the first row that reaches
        ' the tipo 1 branch; later rows reuse the widened colunasSistema.
        Dim verificouCamposObrigatorios As Boolean
        Dim quantidadeMinimaValida As Boolean = True
        Dim todosCamposOpcionaisPreenchidos As Boolean = True
        Dim qtdeAcordo As Double
        Dim erroGeral As String = "       " ' usado para indentação da mensagem de erro do arquivo excel

        Dim resultado As Talledex.UAU.Comp.ResultadoExecucao
        Dim itensConsultados As New Repositorio.ItensListaPrecoReferencia()
        Dim dsFornecedor As DataSet
        Dim lista As New Repositorio.ListaPrecoReferencia()
        Dim estadoEntrega As String = ""
        Try

            ' colunas obrigatórias da planilha
            colunasSistema.Add("CodigoItem")
            colunasSistema.Add("Preco")

            ' colunas obrigatórias por lista (definido pelo cliente)
            If (tipo = 1) Then
                colunasSistema.Add("DiasEntrega")
            End If

            ' A missing base column ends validation before any row is read, and the result carries
            ' only that message.
            resultado = arquivoExcel.ValidarColunas(itensForn, colunasSistema, False)

            If (Not resultado.Sucesso) Then

                erros.Append(erroGeral)
                erros.Append(resultado.Mensagem)
                ' Clears the message from the column check before the accumulated error text is
                ' written back.
                resultado.LimparMensagem()
                resultado.Mensagem = "  Planilha 'Itens'"
                resultado.Mensagem = erros.ToString()
                Return resultado

            End If

            itensForn.Clone()

            ' Converter o RecordSet contendo as linhas da planilha em um DataSet, a fim de validar os impostos com a engine fiscal
            dsFornecedor = Comp.MetodosGerais.ConverterRecordSetToDataSet(itensForn)

            While Not itensForn.EOF

                ' Blank rows are skipped without errors and without a "Linha" entry in the report.
                If arquivoExcel.LinhaVaziaExcel(itensForn.Fields) Then
                    itensForn.MoveNext()
                    Continue While
                End If

                If validouCodigoLista Then

                    ' Filters the cached item set to the list first, and reloads it from the
                    ' database only when the filter finds nothing, so the query normally runs once
                    ' per call.
                    itensConsultados.Filter = String.Format("NumLista_ilpr = {0}", numListaForn)

                    If (itensConsultados.RowCount = 0) Then

                        itensConsultados = gerListaPrecoReferencia.ConsultarItensListaPrecoReferencia(numListaForn, False)

                    End If

                End If


                ' Appending "" turns a Null field into an empty string, so the checks below see
                ' text rather than DBNull.
                strCodigoGeralItem = itensForn.Fields("CodigoItem").Value & ""

                ' The checks run from format and length, to characters, to existence with a
                ' default unit, to a link with the supplier and list; only the first failure is
                ' reported for the field.
                If (Not Comp.MetodosGerais.CampoValido(strCodigoGeralItem, TipoDoCampo.texto, 10)) Then
                    erros.AppendLine($"{erroGeral}O campo 'CodigoItem' deve estar preenchido e no padrão correto. Deve ter no máximo 10 caracteres.")
                ElseIf (Not Comp.MetodosGerais.ValidarCodigo(strCodigoGeralItem).Sucesso) Then
                    erros.AppendLine($"{erroGeral}O campo 'CodigoItem' não deve conter espaços e/ou caracteres especiais (*, %, ', ª).")
                Else

                    itensInsumosGeral = gerInsumosGeral.ConsultarInsumosGeralUnidadePadraoPorChaves(strCodigoGeralItem)

                    If (itensInsumosGeral.RowCount = 0 OrElse itensInsumosGeral.DefaultView.Fields("Unid_ins").Value & "" = "") Then
                        erros.AppendLine($"{erroGeral}O valor '{strCodigoGeralItem}' do campo 'CodigoItem' não está cadastrado no sistema ou não possui unidade padrão informada. Verifique.")
                    ElseIf (gerListaPrecoReferencia.ConsultarItensListaPrecoReferFornPorChave(numFornecedor, strCodigoGeralItem, numListaForn).RowCount = 0) Then
                        erros.AppendLine($"{erroGeral}O valor '{strCodigoGeralItem}' do campo 'CodigoItem' não está vinculado ao fornecedor de código {numFornecedor} no sistema. Verifique.")
                    End If

                End If

                ' The price is trimmed first, so a value padded with spaces is validated and
                ' converted by its content.
                strPreco = Trim(itensForn.Fields("Preco").Value & "")

                If (Not Comp.MetodosGerais.CampoValido(strPreco, TipoDoCampo.Numerico)) Then
                    erros.AppendLine($"{erroGeral}O campo 'Preco' deve estar preenchido e no padrão correto. Deve ser numérico.")
                ElseIf (strPreco <> "" AndAlso CDbl(strPreco) < 0) Then
                    erros.AppendLine($"{erroGeral}O valor do campo 'Preco' não deve ser negativo.")
                End If

                If tipo = 1 Then

                    If validouCodigoLista Then

                        strDiasEntrega = Trim(itensForn.Fields("DiasEntrega").Value & "")
                        If (Not Comp.MetodosGerais.CampoValido(strDiasEntrega, TipoDoCampo.Numerico)) Then
                            erros.AppendLine($"{erroGeral}O campo 'DiasEntrega' deve estar preenchido e no padrão correto. Deve ser númerico.")
                        ElseIf (CDbl(strDiasEntrega) < 0) Then
                            erros.AppendLine($"{erroGeral}O valor do campo 'DiasEntrega' não deve ser negativo.")
                        End If

                        If Not verificouCamposObrigatorios Then
                            verificouCamposObrigatorios = True
                            ' numListaForn goes through CDbl here, so non-numeric text raises an
                            ' exception that the Catch rethrows to the caller.
                            rsCamposObrigatorios = gerListaPrecoReferencia.ConsultarCamposObrigatoriosPorCodigoLista(CDbl(numListaForn)).DefaultView

                            If (rsCamposObrigatorios.RecordCount > 0) Then

                                ' Only mandatory fields that are not already in colunasSistema are
                                ' appended, and the second ValidarColunas pass then checks them
                                ' against the sheet. Their presence in colunasSistema is what
                                ' switches on the per-field blocks below. For example, a list that
                                ' marks QtdeMinima_ilprf adds "QtdeMinima", and the
                                ' minimum-quantity check then runs on every row.
                                colunasObrigatorias = ObterCamposObrigatoriosPorLista(colunasSistema, rsCamposObrigatorios)
                                colunasSistema.AddRange(colunasObrigatorias)
                                resultado = arquivoExcel.ValidarColunas(itensForn, colunasSistema.ToList(), True)

                                If (Not resultado.Sucesso) Then
                                    todosCamposOpcionaisPreenchidos = False
                                    erros.Append($"{erroGeral}Há campos obrigatórios cadastrados para a lista {numListaForn} e que não estão preenchidos na planilha. Está faltando as colunas: {resultado.Mensagem}")
                                    resultado.LimparMensagem()
                                    resultado.Mensagem = "  Planilha 'ItensFornecedor'"
                                    resultado.Mensagem = erros.ToString()
                                    ' The filter is cleared and the cursor rewound before this
                                    ' early return, so the caller finds the recordset at its first
                                    ' row.
                                    itensForn.Filter = ""
                                    itensForn.MoveFirst()
                                    Return resultado
                                End If
                            End If
                        End If

                        If todosCamposOpcionaisPreenchidos Then

                            If (colunasSistema.Contains("CodigoListaUAU")) Then

                                strCodigoListaUAU = itensForn.Fields("CodigoListaUAU").Value & ""

                                If (Not Comp.MetodosGerais.CampoValido(strCodigoListaUAU, TipoDoCampo.Numerico)) Then
                                    erros.AppendLine($"{erroGeral}O campo 'CodigoListaUAU' deve estar preenchido e no padrão correto. Deve ser numérico.")
                                ElseIf (Not Comp.MetodosGerais.ValidarCodigo(strCodigoListaUAU).Sucesso) Then
                                    erros.AppendLine($"{erroGeral}O campo 'CodigoListaUAU' não deve conter espaços e/ou caracteres especiais (*, %, ', ª).")
                                ElseIf (Not strCodigoListaUAU = numListaForn) Then
                                    erros.AppendLine($"{erroGeral}O valor '{strCodigoListaUAU}' do campo 'CodigoListaUAU' não existe na tabela 'Fornecedor'. Verifique.")
                                End If

                            End If

                            If (colunasSistema.Contains("CodigoFornecedor")) Then

                                strCodigoFornecedor = itensForn.Fields("CodigoFornecedor").Value & ""
                                If (Not Comp.MetodosGerais.CampoValido(strCodigoFornecedor, TipoDoCampo.Numerico)) Then
                                    erros.AppendLine($"{erroGeral}O campo 'CodigoFornecedor' deve estar preenchido e no padrão correto. Deve ser numérico.")
                                ElseIf (Not Comp.MetodosGerais.ValidarCodigo(strCodigoFornecedor).Sucesso) Then
                                    erros.AppendLine($"{erroGeral}O campo 'CodigoFornecedor' não deve conter espaços e/ou caracteres especiais (*, %, ', ª).")
                                ElseIf validouCodigoLista Then
                                    If (Not strCodigoFornecedor = numFornecedor) Then
                                        erros.AppendLine($"{erroGeral}O valor '{strCodigoFornecedor}' do campo 'CodigoFornecedor' deve ser o mesmo da tabela 'Fornecedor'. Verifique.")
                                    End If
                                End If

                            End If

                            If (colunasSistema.Contains("QtdeMinima")) Then

                                quantidadeMinimaValida = True
                                strQuantMinima = Trim(itensForn.Fields("QtdeMinima").Value & "")

                                If (Not Comp.MetodosGerais.CampoValido(strQuantMinima, TipoDoCampo.Numerico)) Then
                                    erros.AppendLine($"{erroGeral}O campo 'QtdeMinima' deve estar preenchido e no padrão correto. Deve ser numérico.")
                                    quantidadeMinimaValida = False
                                ElseIf (strQuantMinima <> "" AndAlso CDbl(strQuantMinima) < 0) Then
                                    erros.AppendLine($"{erroGeral}O valor do campo 'QtdeMinima' não deve ser negativo.")
                                    quantidadeMinimaValida = False
                                End If

                                ' Narrows the cached list items to this row's item, so that
                                ' Qtde_ilpr gives the agreed quantity for it.
                                itensConsultados.Filter = String.Format("CodIns_ilpr = '{0}'", strCodigoGeralItem)
                                qtdeAcordo = Comp.MetodosGerais.Dbl(itensConsultados.GetColumn("Qtde_ilpr"))

                                ' A minimum above the agreed quantity is rejected, and both values
                                ' are printed. For example, QtdeMinima 150 against an agreed 100
                                ' gives three error lines.
                                If (quantidadeMinimaValida AndAlso (Comp.MetodosGerais.Dbl(strQuantMinima) > qtdeAcordo)) Then
                                    erros.AppendLine($"{erroGeral}O valor do campo 'QtdeMinima' deve ser menor ou igual à quantidade definida para acordo no sistema.")
                                    erros.AppendLine($"{erroGeral}Qtd. Mínima : {Comp.MetodosGerais.Dbl(strQuantMinima)}")
                                    erros.AppendLine($"{erroGeral}Qtd. acordo : {Comp.MetodosGerais.Dbl(qtdeAcordo)}" + vbNewLine)
                                End If

                            End If

                            If (colunasSistema.Contains("Multiplo")) Then

                                strMultiplo = Trim(itensForn.Fields("Multiplo").Value & "")
                                If (Not Comp.MetodosGerais.CampoValido(strMultiplo, TipoDoCampo.Numerico)) Then
                                    erros.AppendLine($"{erroGeral}O campo 'Multiplo' deve estar preenchido e no padrão correto. Deve ser numérico.")
                                ElseIf (strMultiplo <> "" AndAlso CDbl(strMultiplo) < 0) Then
                                    erros.AppendLine($"{erroGeral}O valor do campo 'Multiplo' não deve ser negativo.")
                                ElseIf (quantidadeMinimaValida AndAlso strQuantMinima <> "" AndAlso strMultiplo <> "" AndAlso CDbl(strMultiplo) > 0 AndAlso (CDbl(strQuantMinima) Mod CDbl(strMultiplo)) <> 0) Then
                                    erros.AppendLine($"{erroGeral}A quantidade mínima '{strQuantMinima}' informada não é válida para o valor múltiplo '{strMultiplo}' definido no campo 'Multiplo'.")
                                End If

                            End If

                            If (colunasSistema.Contains("Observacao")) AndAlso
                            (Not Comp.MetodosGerais.CampoValido(Trim(itensForn.Fields("Observacao").Value & ""), TipoDoCampo.texto, 500, True, True)) Then
                                erros.AppendLine($"{erroGeral}O campo 'Observacao' deve estar preenchido no padrão correto. Deve ter no máximo 500 caracteres.")
                            End If

                            If validouCodigoLista Then
                                ' The delivery state comes from the list record and feeds the tax
                                ' check; it stays empty when the list code was not validated.
                                lista.LoadByPrimaryKey(CInt(numListaForn))
                                estadoEntrega = lista.UFEntrega_lpr
                            End If

                            ' ADO AbsolutePosition is 1-based, so subtracting 1 gives the matching
                            ' DataSet row. This depends on dsFornecedor holding the same rows,
                            ' blank ones included, in recordset order.
                            ValidarCamposImpostosItem(dsFornecedor, itensForn.AbsolutePosition - 1, erros, erroGeral, estadoEntrega, numFornecedor)

                        End If

                    End If

                End If

                ' Each row's errors move under a "Linha" header and erros is cleared, so the next
                ' row starts empty; rows without errors add nothing.
                If erros.Length > 0 Then
                    errosGerais.AppendLine($"    Linha: {itensForn.Bookmark + 1}")
                    errosGerais.Append(erros)
                    errosGerais.AppendLine(" ")
                    erros.Clear()
                End If

                itensForn.MoveNext()

            End While

            ' MoveFirst runs only when records exist, since moving on an empty recordset fails.
            itensForn.Filter = ""
            If itensForn.RecordCount > 0 Then
                itensForn.MoveFirst()
            End If

            ' resultado is the object returned by the last ValidarColunas call; here its message
            ' is replaced by the grouped row errors.
            If (errosGerais.Length > 0) Then
                resultado.Mensagem = "  Planilha 'ItensFornecedor'"
                resultado.Mensagem = errosGerais.ToString()
            End If

            ' Success is recomputed from the gathered row errors alone, overriding whatever the
            ' column check left in Sucesso.
            resultado.Sucesso = (errosGerais.Length = 0)

            Return resultado

        Catch err As Exception
            ' Exceptions, such as a CDbl on malformed text, propagate unchanged to the caller.
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns the spreadsheet column names of fields the list marks as mandatory that are not yet
    ''' in colunas. It returns an empty list when the recordset is Nothing or empty. On the normal
    ''' path it leaves the recordset unfiltered on its first record.
    ''' </summary>
    Private Function ObterCamposObrigatoriosPorLista(colunas As List(Of String), rsCamposObrigatorios As UAUADODB.Recordset) As List(Of String)

        Dim colunasOpcionais As New List(Of String)

        Try

            ' BOF and EOF together mean no rows; returning here also avoids calling MoveFirst on
            ' an empty recordset.
            If (rsCamposObrigatorios Is Nothing OrElse (rsCamposObrigatorios.BOF AndAlso rsCamposObrigatorios.EOF)) Then Return colunasOpcionais

            ' Mapeamento entre o Campo_lprio e o nome do campo na engine
            Dim camposMapeados As New Dictionary(Of String, String) From {
                {"NumLista_ilprf", "CodigoListaUAU"},
                {"CodForn_ilprf", "CodigoFornecedor"},
                {"QtdeMinima_ilprf", "QtdeMinima"},
                {"Multiplo_ilprf", "Multiplo"},
                {"Observacao_ilprf", "Observacao"},
                {"Especi_ins", "Especificacao"},
                {"TipoFrete_ilprf", "TipoFrete"},
                {"ValorTotal", "ValorTotal"},
                {"PorcIPI_ilprf", "PorcIPI"},
                {"ValorIPI_ilprf", "ValorIPI"},
                {"PorcICMS_ilprf", "PorcICMS"},
                {"ValorICMS_ilprf", "ValorICMS"},
                {"PorcDifICMS_ilprf", "PorcDifICMS"},
                {"ValorDifICMS_ilprf", "ValorDifICMS"}
            }

            ' Percorrendo o dicionário e verificando se o campo está configurado como obrigatório na lista. Se estiver e
            ' não estiver informado na planilha, será adicionado a collection para que seja apresentada uma mensagem de erro
            For Each chave As KeyValuePair(Of String, String) In camposMapeados

                ' After filtering on the database field name, BOF and EOF both true means the list
                ' does not mark this field. For example, a row with Campo_lprio 'Multiplo_ilprf',
                ' when colunas lacks "Multiplo", adds "Multiplo" to the result.
                rsCamposObrigatorios.Filter = "Campo_lprio = '" & chave.Key & "'"
                If Not (rsCamposObrigatorios.BOF AndAlso rsCamposObrigatorios.EOF) And
                   Not colunas.Contains(chave.Value) Then
                    colunasOpcionais.Add(chave.Value)
                End If

            Next

            ' Removing the filter and rewinding restores the full recordset, since the loop leaves
            ' it filtered on the last dictionary key.
            rsCamposObrigatorios.Filter = ""
            rsCamposObrigatorios.MoveFirst()

            Return colunasOpcionais

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
