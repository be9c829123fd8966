' Validates two worksheets of a reference price list import, read as ADO recordsets: the supplier
' item rows (ItensFornecedor) and the construction rows (ObrasEx). Each value is checked against
' the 'Lista' recordset and against database lookups. Each function first confirms the sheet has
' its expected columns, then walks every non-blank row. Per-field error text is gathered in one
' buffer and flushed into a sheet-wide buffer under a "Linha" header. Both functions move the
' filter and cursor of the lista recordset they receive. The returned ResultadoExecucao succeeds
' only when no row produced any text, and exceptions are rethrown unchanged.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utilitarios.Excel
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class ImportacaoListaPrecoReferencia

    ''' <summary>
    ''' Checks the column layout in two passes: first the ten base columns, then the base columns
    ''' plus any mandatory fields stored for the lists already in the system. Every row is then
    ''' validated field by field, and supplier, item and list status checks depend on the row's
    ''' NumeroLista match in lista. Tax fields are checked through ValidarCamposImpostosItem against
    ''' a DataSet copy of the sheet.
    ''' </summary>
    Private Function ValidarItensFornecedor(lista As Recordset, fornecedores As Recordset, itensForn As Recordset) As ResultadoExecucao
        Dim oArquivoExcel As New ArquivoExcel
        Dim oGerPessoas As New GerPessoas
        Dim oGerInsumosGeral As New GerInsumosGeral
        Dim oGerListaPrecoReferencia As New GerListaPrecoReferencia
        Dim lstCol As New List(Of String)
        Dim lstColObrigatorias As New List(Of String)
        Dim sValErros As New System.Text.StringBuilder
        Dim sValResult As New System.Text.StringBuilder

        Dim numeroLista As String
        Dim fornecedor As String
        Dim codigoItem As String
        Dim quantidade As String
        Dim preco As String
        Dim qtdeMinima As String
        Dim multiplo As String
        Dim codigoListaUAU As String
        Dim insumoGeral As InsumosGeral
        Dim validarOK As Boolean = True
        Dim rsItens As Recordset
        Dim codigosListasUAU As String = ""
        Dim existeAlgumValorParacampoObrigatorio As Boolean
        Dim rsPreco As Recordset
        Dim ufEmpresaPadraoListaPreco As String = ""

        Try
            lstCol.Add("NumeroLista")
            lstCol.Add("Fornecedor")
            lstCol.Add("Item")
            lstCol.Add("Quantidade")
            lstCol.Add("Preco")
            lstCol.Add("QtdeMinima")
            lstCol.Add("Multiplo")
            lstCol.Add("DiasEntrega")
            lstCol.Add("TipoFrete")
            lstCol.Add("Observacao")

            ' Indent placed before every error line so messages nest under their "Linha:" header.
            Dim tab As String = "       "
            ' A missing base column ends validation at once, before any row is read.
            Dim result As ResultadoExecucao = oArquivoExcel.ValidarColunas(itensForn, lstCol, False)

            If Not result.Sucesso Then
                sValErros.Append(tab)
                sValErros.Append(result.Mensagem)
                result.LimparMensagem()
                result.Mensagem = "  Planilha 'ItensFornecedor'"
                result.Mensagem = sValErros.ToString
                Return result
            End If

            ' Builds a comma-separated list of the non-empty CodigoListaUAU values, e.g. rows with
            ' "12", "" and "15" give "12,15". This leaves lista at EOF, which is why it is rewound
            ' further down.
            Do Until lista.EOF
                If lista.Fields("CodigoListaUAU").Value & "" <> "" Then
                    codigosListasUAU &= If(codigosListasUAU <> "", ",", "") & lista.Fields("CodigoListaUAU").Value & ""
                End If
                lista.MoveNext()
            Loop

            If Not String.IsNullOrEmpty(codigosListasUAU) Then
                ' Only lists already known to the system can carry mandatory fields, so the lookup
                ' is skipped entirely when no row has a CodigoListaUAU.
                rsPreco = oGerListaPrecoReferencia.ConsultarCamposObrigatoriosPorCodigoLista(codigosListasUAU).DefaultView
                If rsPreco.RecordCount > 0 Then
                    lstColObrigatorias = ObterCamposObrigatoriosPorLista(lstCol, rsPreco)
                    lstCol.AddRange(lstColObrigatorias)
                    ' The code string is rebuilt from NumLista_lprio of each mandatory-field row,
                    ' so a list appears once per field. The message below trims and de-duplicates
                    ' it, e.g. "12,12,15" is shown as "12, 15".
                    codigosListasUAU = ""
                    rsPreco.MoveFirst()
                    Do Until rsPreco.EOF
                        codigosListasUAU &= If(codigosListasUAU <> "", ",", "") & rsPreco.Fields("NumLista_lprio").Value & ""
                        rsPreco.MoveNext()
                    Loop
                    ' Second pass over the extended column list. On failure the sheet's filter and
                    ' cursor are reset before returning, so the caller gets the sheet back at its
                    ' first row.
                    result = oArquivoExcel.ValidarColunas(itensForn, lstCol.ToList, True)
                    If Not result.Sucesso Then
                        sValErros.Append(String.Format("{0}Há campos obrigatórios cadastrados para a(s) lista(s) {1} e que não estão preenchidos na planilha. Está faltando as colunas: {2}", tab, String.Join(", ", codigosListasUAU.Split(","c).Select(Function(x) x.Trim()).Distinct()), result.Mensagem))
                        result.LimparMensagem()
                        result.Mensagem = "  Planilha 'ItensFornecedor'"
                        result.Mensagem = sValErros.ToString
                        itensForn.Filter = ""
                        itensForn.MoveFirst()
                        Return result
                    End If
                End If
            End If
            ' Rewind is guarded by the count, so an empty lista is not repositioned.
            If lista.RecordCount <> 0 Then
                lista.MoveFirst()
            End If
            lista.Filter = ""
            itensForn.Clone(LockTypeEnum.adLockUnspecified)
            ' dsLista is a DataSet copy of the sheet, read by ValidarCamposImpostosItem through a
            ' zero-based row index computed inside the loop.
            Dim dsLista As DataSet = ConverterRecordSetToDataSet(itensForn)

            ' Errors never stop the loop: each row is checked completely, and its messages are
            ' flushed at the end of the iteration.
            Do Until itensForn.EOF

                'Verifica se a linha está em branco
                If oArquivoExcel.LinhaVaziaExcel(itensForn.Fields) Then
                    ' Blank rows are skipped silently and get no "Linha" header.
                    itensForn.MoveNext()
                    Continue Do
                End If

                'Validar Campo NumeroLista
                numeroLista = itensForn.Fields("NumeroLista").Value & ""
                If Not CampoValido(numeroLista, Comp.Enumeradores.TipoDoCampo.Numerico, 0, False, False, "") Then
                    sValErros.AppendLine($"{tab}O campo 'NumeroLista' deve estar preenchido e no padrão correto. Deve ser numérico.")
                Else
                    ' When the number is valid, lista is left filtered to that NumeroLista. The
                    ' Fornecedor and Item checks below read the current lista record through this
                    ' filter.
                    If Not ValidarCodigo(numeroLista, False, "", True).Sucesso Then
                        sValErros.AppendLine($"{tab}O campo 'NumeroLista' não deve conter espaços e/ou caracteres especiais (*, %, ', ª).")
                    Else
                        'Buscar pela lista correspondente
                        lista.Filter = $"NumeroLista = {numeroLista}"
                        If lista.RecordCount = 0 Then
                            sValErros.AppendLine($"{tab}O valor '{numeroLista}' do campo 'NumeroLista' não existe na tabela 'Lista'. Verifique.")
                        End If
                    End If
                End If

                'Validar Campo Fornecedor
                fornecedor = itensForn.Fields("Fornecedor").Value & ""
                If Not CampoValido(fornecedor, Comp.Enumeradores.TipoDoCampo.Numerico, 0, True, True, "") Then
                    sValErros.AppendLine($"{tab}O campo 'Fornecedor' deve estar preenchido no padrão correto. Deve ser numérico.")
                Else
                    ' Lookups run only for a non-blank supplier, because CInt and the person query
                    ' below need a number.
                    If Trim(fornecedor) <> String.Empty Then
                        If Not ValidarCodigo(fornecedor, False, "", True).Sucesso Then
                            sValErros.AppendLine($"{tab}O campo 'Fornecedor' não deve conter espaços e/ou caracteres especiais (*, %, ', ª).")
                        Else
                            If oGerPessoas.ConsultarPessoasPorChave(CInt(fornecedor)).RowCount = 0 Then
                                sValErros.AppendLine($"{tab}O valor '{fornecedor}' do campo 'Fornecedor' não está cadastrado no sistema. Verifique.")
                            Else
                                'Se já possui número de lista preenchido na planilha, significa que o fornecedor está vinculado.
                                If Trim(numeroLista) <> String.Empty Then
                                    'Buscar se possui o relacionamento na planilha 'Fornecedores'
                                    fornecedores.Filter = $"NumeroLista = {numeroLista} AND Fornecedor = {fornecedor}"
                                    ' The Fornecedores sheet stays filtered to this list and
                                    ' supplier pair until it is reset after the loop.
                                    existeAlgumValorParacampoObrigatorio = fornecedores.RecordCount > 0
                                    If lista.Filter <> "0" AndAlso lista.RecordCount > 0 Then
                                        ' Three cases follow. With no CodigoListaUAU, the supplier
                                        ' must be paired with the list in the Fornecedores sheet.
                                        ' With a code and Status "1", any supplier change is
                                        ' refused. Otherwise, the supplier must be in the
                                        ' Fornecedores sheet or already linked to the stored list.
                                        codigoListaUAU = Trim(lista.Fields("CodigoListaUAU").Value & "")
                                        If codigoListaUAU = String.Empty Then
                                            If Not existeAlgumValorParacampoObrigatorio Then
                                                sValErros.AppendLine($"{tab}O valor '{fornecedor}' do campo 'Fornecedor' deve existir na tabela 'Fornecedores' para o número da lista {numeroLista}. Verifique.")
                                            End If
                                        ElseIf oArquivoExcel.ValidarColunas(lista, New List(Of String) From {"Status"}, False).Sucesso AndAlso lista.Fields("Status").Value & "" = "1" Then
                                            sValErros.AppendLine($"{tab}Para o status da lista '1 - Em análise' não é permitido alterar/inserir informações dos fornecedores. Verifique.")
                                        ElseIf Not existeAlgumValorParacampoObrigatorio AndAlso oGerListaPrecoReferencia.ConsultarListaPrecoReferenciaFornPorChave(fornecedor, codigoListaUAU).DefaultView.RecordCount <= 0 Then
                                            sValErros.AppendLine($"{tab}O valor '{fornecedor}' do campo 'Fornecedor' deve existir na lista {codigoListaUAU} ou deve existir na tabela 'Fornecedores' para o número da lista {numeroLista}. Verifique.")
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                'Validar Campo Item
                codigoItem = itensForn.Fields("Item").Value & ""
                ' Item is required, at most 10 characters.
                If Not CampoValido(codigoItem, Comp.Enumeradores.TipoDoCampo.Tamanho, 10, False, False, "") Then
                    sValErros.AppendLine($"{tab}O campo 'Item' deve estar preenchido e no padrão correto. Deve ter no máximo 10 caracteres.")
                Else
                    If Not ValidarCodigo(codigoItem, False, "", False).Sucesso Then
                        sValErros.AppendLine($"{tab}O campo 'Item' não deve conter espaços e/ou caracteres especiais (*, %, ', ª).")
                    Else
                        ' Read from the current lista position, so it is empty whenever the cursor
                        ' is off a record, and then the status branch below is not taken.
                        codigoListaUAU = If(lista.EOF OrElse lista.BOF, "", Trim(lista.Fields("CodigoListaUAU").Value & ""))
                        'Verificar se o item já existe cadastrado na tabela 'ItensLista'.
                        'Se a lista já é existente e o status for '1 - Em Análise'. Não pode haver inclusão/alteração de itens.
                        If lista.Filter <> "0" AndAlso lista.RecordCount > 0 AndAlso codigoListaUAU <> String.Empty AndAlso
                           oArquivoExcel.ValidarColunas(lista, New List(Of String) From {"Status"}, False).Sucesso AndAlso
                           lista.Fields("Status").Value & "" = "1" Then
                            ' For a stored list in status "1", an item already on that list may
                            ' not be touched. An item not on it still has to exist with a default
                            ' unit, e.g. item "A100" absent from list 15 is checked only against
                            ' the master record.
                            rsItens = oGerListaPrecoReferencia.ConsultarItensListaPrecoReferencia(CInt(codigoListaUAU), False, "", "", -1, False).DefaultView
                            rsItens.Filter = $"CodIns_ilpr = '{codigoItem}'"
                            If rsItens.RecordCount > 0 Then
                                sValErros.AppendLine($"{tab}Para o status da lista '1 - Em análise' não é permitido alterar/inserir informações dos itens do fornecedor. Verifique.")
                            Else
                                insumoGeral = oGerInsumosGeral.ConsultarInsumosGeralUnidadePadraoPorChaves(codigoItem)
                                If insumoGeral.RowCount = 0 OrElse insumoGeral.DefaultView.Fields("Unid_ins").Value & "" = "" Then
                                    sValErros.AppendLine($"{tab}O valor '{codigoItem}' do campo 'Item' não está cadastrado no sistema ou não possui unidade padrão informada. Verifique.")
                                End If
                            End If
                        Else
                            ' Lists not in status "1" only require the item to exist in the master
                            ' data with a default unit of measure.
                            insumoGeral = oGerInsumosGeral.ConsultarInsumosGeralUnidadePadraoPorChaves(codigoItem)
                            If insumoGeral.RowCount = 0 OrElse insumoGeral.DefaultView.Fields("Unid_ins").Value & "" = "" Then
                                sValErros.AppendLine($"{tab}O valor '{codigoItem}' do campo 'Item' não está cadastrado no sistema ou não possui unidade padrão informada. Verifique.")
                            End If
                        End If
                    End If
                End If

                'Validar Campo Quantidade
                quantidade = Trim(itensForn.Fields("Quantidade").Value & "")
                ' The `<> ""` guard keeps CDbl away from a blank value, so a blank Quantidade
                ' never reaches the negative check.
                If Not CampoValido(quantidade, Comp.Enumeradores.TipoDoCampo.Numerico, 0, True, True, "") Then
                    sValErros.AppendLine($"{tab}O campo 'Quantidade' deve estar preenchido e no padrão correto. Deve ser numérico.")
                Else
                    If quantidade <> "" AndAlso CDbl(quantidade) < 0 Then
                        sValErros.AppendLine($"{tab}O valor do campo 'Quantidade' não deve ser negativo.")
                    End If
                End If

                'Validar Campo Preco
                preco = Trim(itensForn.Fields("Preco").Value & "")
                ' Preco follows the same rules as Quantidade: numeric if present, never negative.
                If Not CampoValido(preco, Comp.Enumeradores.TipoDoCampo.Numerico, 0, True, True, "") Then
                    sValErros.AppendLine($"{tab}O campo 'Preco' deve estar preenchido no padrão correto. Deve ser numérico.")
                Else
                    If preco <> "" AndAlso CDbl(preco) < 0 Then
                        sValErros.AppendLine($"{tab}O valor do campo 'Preco' não deve ser negativo.")
                    End If
                End If

                'Validar Campo QtdeMinima
                validarOK = True
                qtdeMinima = Trim(itensForn.Fields("QtdeMinima").Value & "")
                If Not CampoValido(qtdeMinima, Comp.Enumeradores.TipoDoCampo.Numerico, 0, True, True, "") Then
                    sValErros.AppendLine($"{tab}O campo 'QtdeMinima' deve estar preenchido no padrão correto. Deve ser numérico.")
                    validarOK = False
                ElseIf qtdeMinima <> "" AndAlso CDbl(qtdeMinima) < 0 Then
                    sValErros.AppendLine($"{tab}O valor do campo 'QtdeMinima' não deve ser negativo.")
                    validarOK = False
                End If

                'Validar Campo Multiplo
                multiplo = Trim(itensForn.Fields("Multiplo").Value & "")
                If Not CampoValido(multiplo, Comp.Enumeradores.TipoDoCampo.Numerico, 0, True, True, "") Then
                    sValErros.AppendLine($"{tab}O campo 'Multiplo' deve estar preenchido no padrão correto. Deve ser numérico.")
                ElseIf multiplo <> "" AndAlso CDbl(multiplo) < 0 Then
                    sValErros.AppendLine($"{tab}O valor do campo 'Multiplo' não deve ser negativo.")
                ElseIf validarOK AndAlso qtdeMinima <> "" AndAlso multiplo <> "" AndAlso CDbl(multiplo) > 0 AndAlso CDbl(qtdeMinima) Mod CDbl(multiplo) <> 0 Then
                    sValErros.AppendLine($"{tab}A quantidade mínima '{qtdeMinima}' informada não é válida para o valor múltiplo '{multiplo}' definido no campo 'Multiplo'.")
                End If

                'Validar Campo DiasEntrega
                If Not CampoValido(Trim(itensForn.Fields("DiasEntrega").Value & ""), Comp.Enumeradores.TipoDoCampo.Numerico, 0, True, True, "") Then
                    sValErros.AppendLine($"{tab}O campo 'DiasEntrega' deve estar preenchido no padrão correto. Deve ser númerico.")
                End If

                ' TipoFrete is limited to one character and is passed "01" as the last argument.
                ' The message states only 0 (CIF) or 1 (FOB) are accepted.
                If Not CampoValido(Trim(itensForn.Fields("TipoFrete").Value & ""), Comp.Enumeradores.TipoDoCampo.Tamanho, 1, True, True, "01") Then
                    sValErros.AppendLine($"{tab}O campo 'TipoFrete' deve estar preenchido e no padrão correto. Deve ter o valor 0 (CIF) ou 1 (FOB).")
                End If

                ' Observacao is optional text of at most 500 characters.
                If Not CampoValido(Trim(itensForn.Fields("Observacao").Value & ""), Comp.Enumeradores.TipoDoCampo.Tamanho, 500, True, True, "") Then
                    sValErros.AppendLine($"{tab}O campo 'Observacao' deve estar preenchido no padrão correto. Deve ter no máximo 500 caracteres.")
                End If

                'Validar campos de imposto
                ufEmpresaPadraoListaPreco = ""
                ' The UF of the row's list is read through a temporary filter, which is cleared
                ' again so the next row starts from an unfiltered lista.
                If IsNumeric(numeroLista) AndAlso Not lista.EOF Then
                    lista.Filter = $"NumeroLista = {numeroLista}"
                    If lista.RecordCount > 0 Then
                        ufEmpresaPadraoListaPreco = lista.Fields("UF").Value & ""
                    End If
                    lista.Filter = ""
                End If

                ' Tax fields are validated only when the supplier is numeric, since its code is
                ' passed as an Integer.
                If Trim(fornecedor) <> "" AndAlso IsNumeric(fornecedor) Then
                    ' ADO's AbsolutePosition is one-based, so subtracting one gives the matching
                    ' zero-based row of dsLista.
                    ValidarCamposImpostosItem(dsLista, itensForn.AbsolutePosition - 1, sValErros, tab, ufEmpresaPadraoListaPreco, CInt(fornecedor))
                End If

                If sValErros.Length > 0 Then
                    ' Rows without errors add nothing. A failing row is labelled with its Bookmark
                    ' plus one, and the per-row buffer is cleared for the next row.
                    sValResult.AppendLine($"    Linha: {itensForn.Bookmark + 1}")
                    sValResult.Append(sValErros)
                    sValResult.AppendLine(" ")
                    sValErros.Clear()
                End If

                itensForn.MoveNext()
            Loop

            ' Filters and cursors are restored so the caller can read both sheets again from the
            ' top. Each is guarded by its count so an empty sheet is not repositioned.
            itensForn.Filter = ""
            If itensForn.RecordCount > 0 Then
                itensForn.MoveFirst()
            End If
            fornecedores.Filter = ""
            If fornecedores.RecordCount > 0 Then
                fornecedores.MoveFirst()
            End If

            If sValResult.Length > 0 Then
                result.Mensagem = "  Planilha 'ItensFornecedor'"
                result.Mensagem = sValResult.ToString
            End If

            ' result is the object returned by the last column check, now overwritten with the row
            ' outcome: success only when no row reported anything.
            result.Sucesso = (sValResult.Length = 0)
            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks that the sheet has NumeroLista, Empresa and Obra. Each non-blank row is then
    ''' validated: the list must exist in lista, the company must be registered, and the
    ''' construction must belong to that company. Errors are grouped per row, as in the supplier
    ''' item validation, and lista stays filtered to the last valid NumeroLista read.
    ''' </summary>
    Private Function ValidarObrasEx(lista As Recordset, obrasEx As Recordset) As ResultadoExecucao

        Dim oArquivoExcel As New ArquivoExcel
        Dim oGerEmpresas As New GerEmpresas
        Dim oGerObras As New GerObras
        Dim lstCol As New List(Of String)
        Dim sValErros As New System.Text.StringBuilder
        Dim sValResult As New System.Text.StringBuilder
        Dim numeroLista As String
        Dim empresa As String
        Dim codigoObra As String
        Dim empresaValida As Boolean = True

        Try
            lstCol.Add("NumeroLista")
            lstCol.Add("Empresa")
            lstCol.Add("Obra")
            Dim tab As String = "       "
            ' A missing column returns immediately with only the column message.
            Dim result As ResultadoExecucao = oArquivoExcel.ValidarColunas(obrasEx, lstCol, False)

            If Not result.Sucesso Then
                sValErros.Append(tab)
                sValErros.Append(result.Mensagem)
                result.LimparMensagem()
                result.Mensagem = "  Planilha 'ObrasEx'"
                result.Mensagem = sValErros.ToString
                Return result
            End If

            ' All rows are validated, and errors accumulate instead of ending the loop.
            Do Until obrasEx.EOF
                'Verifica se a linha está em branco
                If oArquivoExcel.LinhaVaziaExcel(obrasEx.Fields) Then
                    ' Blank rows produce no header and no errors.
                    obrasEx.MoveNext()
                    Continue Do
                End If

                'Validar Campo NumeroLista
                numeroLista = obrasEx.Fields("NumeroLista").Value & ""
                If Not CampoValido(numeroLista, Comp.Enumeradores.TipoDoCampo.Numerico, 0, False, False, "") Then
                    sValErros.AppendLine($"{tab}O campo 'NumeroLista' deve estar preenchido e no padrão correto. Deve ser numérico.")
                Else
                    If Not ValidarCodigo(numeroLista, False, "", True).Sucesso Then
                        sValErros.AppendLine($"{tab}O campo 'NumeroLista' não deve conter espaços e/ou caracteres especiais (*, %, ', ª)")
                    Else
                        'Buscar se existe o NumeroLista.
                        lista.Filter = $"NumeroLista = {numeroLista}"
                        If lista.RecordCount = 0 Then
                            sValErros.AppendLine($"{tab}O valor '{numeroLista}' do campo 'NumeroLista' não existe na tabela 'Lista'. Verifique.")
                        End If
                    End If
                End If

                'Validar Campo Empresa
                empresaValida = True
                empresa = obrasEx.Fields("Empresa").Value & ""
                ' Empresa is required, numeric, and at most 5 digits.
                If Not CampoValido(empresa, Comp.Enumeradores.TipoDoCampo.Numerico, 5, False, False, "") Then
                    sValErros.AppendLine($"{tab}O campo 'Empresa' deve estar preenchido e no padrão correto. Deve ser numérico e tamanho máximo de 5 dígitos.")
                    empresaValida = False
                Else
                    If Not ValidarCodigo(empresa, False, "", True).Sucesso Then
                        sValErros.AppendLine($"{tab}O campo 'Empresa' não deve conter espaços e/ou caracteres especiais (*, %, ', ª)")
                        empresaValida = False
                    Else
                        ' Values above 32767, the largest 16-bit signed integer, are rejected
                        ' before the query. For example, 40000 has five digits but is refused, and
                        ' OrElse skips the lookup.
                        If CDbl(empresa) > 32767 OrElse oGerEmpresas.ConsultarEmpresaChave(empresa).RowCount = 0 Then
                            sValErros.AppendLine($"{tab}O valor '{empresa}' do campo 'Empresa' não está cadastrado no sistema. Verifique.")
                            empresaValida = False
                        End If
                    End If
                End If

                'Validar Campo Obra
                codigoObra = obrasEx.Fields("Obra").Value & ""
                ' Obra is required, at most 5 characters, and is checked against the company only
                ' when the company passed.
                If Not CampoValido(codigoObra, Comp.Enumeradores.TipoDoCampo.Tamanho, 5, False, False, "") Then
                    sValErros.AppendLine($"{tab}O campo 'Obra' deve estar preenchido e no padrão correto. Deve ter no máximo 5 caracteres.")
                Else
                    If empresaValida AndAlso oGerObras.ConsultarObraChave(empresa, codigoObra).RowCount = 0 Then
                        sValErros.AppendLine($"{tab}O valor '{codigoObra}' do campo 'Obra' não está cadastrado ou não está vinculado a empresa '{empresa}'. Verifique.")
                    End If
                End If

                If sValErros.Length > 0 Then
                    ' Each failing row's messages are moved under its own header, and the row
                    ' buffer is emptied.
                    sValResult.AppendLine($"   Linha: {obrasEx.Bookmark + 1}")
                    sValResult.Append(sValErros)
                    sValResult.AppendLine(" ")
                    sValErros.Clear()
                End If

                obrasEx.MoveNext()
            Loop

            ' Clears the sheet's filter and rewinds it, when not empty, for the caller.
            obrasEx.Filter = ""
            If obrasEx.RecordCount > 0 Then
                obrasEx.MoveFirst()
            End If

            If sValResult.Length > 0 Then
                result.Mensagem = "  Planilha 'ObrasEx'"
                result.Mensagem = sValResult.ToString
            End If
            ' Success means no row added any error text.
            result.Sucesso = (sValResult.Length = 0)

            Return result

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
