' Imports a reference price list workbook in three stages: its four worksheets are read into ADO
' recordsets, then validated, then converted to info objects and written to the database inside
' one transaction. ImportarListaPrecoReferencia is the entry point, and it calls
' GravarImportacaoListaPrecoReferencia only when ValidarImportacaoListaPrecoRef succeeds. For each
' list row, the header is saved first; its items, suppliers, distribution and excluded works are
' then written under the code that the header save returns. Progress is reported through
' EventosAcoesValue on a scale of eleven steps per file, offset by the file index, so a batch of
' files shares one progress range.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class ImportacaoListaPrecoReferencia

    ''' <summary>
    ''' Builds the supplier price rows for one list and one supplier. Rows already stored in
    ''' ItensListaPrecoReferForn are loaded first. Each spreadsheet row is matched to a stored row
    ''' by item code, then stamped with list, supplier, user, timestamps and price. When tipo is 1
    ''' the optional columns are copied as well, so cells that are absent or empty keep the stored
    ''' value.
    ''' </summary>
    Private Function ConverterTabFornecedoresEmItensListaPrecoRefFornDataSet(itensForn As Recordset, tipo As Byte, usuario As String, codLista As String, codFornecedor As String) As List(Of ItensListaPrecoReferFornInfo)

        Dim itensListaForn As List(Of ItensListaPrecoReferFornInfo) = New List(Of ItensListaPrecoReferFornInfo)
        Dim itempreFornInfo As ItensListaPrecoReferFornInfo
        Dim itensListaFornInfo As List(Of ItensListaPrecoReferFornInfo) = New List(Of ItensListaPrecoReferFornInfo)
        Dim itempreForn As New ItensListaPrecoReferForn

        With itempreForn
            ' codLista and codFornecedor pass through CInt before being formatted into the query,
            ' so text that is not numeric throws here instead of reaching SQL.
            .LoadFromSqlRepository(String.Format("SELECT * FROM ItensListaPrecoReferForn WHERE NumLista_ilprf = {0} AND CodForn_ilprf = {1}", CInt(codLista), CInt(codFornecedor)))
            itensListaFornInfo = .GetToList(Of ItensListaPrecoReferFornInfo)
        End With

        Dim DS As DataSet
        ' The ADO filter drops rows without an item code before conversion. The filter stays set
        ' on the recordset the caller passed in.
        itensForn.Filter = ("CodigoItem <> NULL AND CodigoItem <> ''")
        DS = MetodosGerais.ConverterRecordSetToDataSet(itensForn)
        Try
            For Each enr As DataRow In DS.Tables(0).AsEnumerable()
                ' Only the first stored row whose CodIns_ilprf equals the cell value is taken.
                itempreFornInfo = itensListaFornInfo.Where(Function(x) x.CodIns_ilprf.Equals(enr("CodigoItem")) And x.CodForn_ilprf = itempreForn.CodForn_ilprf).FirstOrDefault()

                itempreFornInfo.NumLista_ilprf = codLista
                itempreFornInfo.CodForn_ilprf = codFornecedor

                itempreFornInfo.CodIns_ilprf = Trim(enr("CodigoItem"))
                itempreFornInfo.UsrAlt_ilprf = usuario
                ' Data_ilprf gets the current time after a round trip through a dd/MM/yyyy
                ' HH:mm:ss string, which drops fractions of a second; CDate parses that string
                ' with the current culture. DataCot_ilprf keeps the full DateTime.Now.
                itempreFornInfo.Data_ilprf = CDate(Format(Now, "dd/MM/yyyy HH:mm:ss"))
                itempreFornInfo.DataCot_ilprf = DateTime.Now
                itempreFornInfo.Preco_ilprf = Trim(enr("Preco"))

                If tipo = 1 Then

                    ' Each optional column follows the same rule: it is copied only if the sheet
                    ' has the column and the cell is neither DBNull nor blank after trimming.
                    If DS.Tables(0).Columns.Contains("QtdeMinima") _
                       AndAlso Not IsDBNull(enr("QtdeMinima")) _
                       AndAlso Trim(enr("QtdeMinima")) <> "" Then
                        itempreFornInfo.QtdeMinima_ilprf = Trim(enr("QtdeMinima"))
                    End If
                    ' DiasEntrega is read without a Columns.Contains check, so when tipo is 1 the
                    ' sheet has to carry that column or the row lookup throws.
                    If Not IsDBNull(enr("DiasEntrega")) AndAlso Trim(enr("DiasEntrega")) <> "" Then
                        itempreFornInfo.DiasEntrega_ilprf = Trim(enr("DiasEntrega"))
                    End If

                    If DS.Tables(0).Columns.Contains("Multiplo") _
                        AndAlso Not IsDBNull(enr("Multiplo")) _
                       AndAlso Trim(enr("Multiplo")) <> "" Then
                        itempreFornInfo.Multiplo_ilprf = Trim(enr("Multiplo"))
                    End If

                    If DS.Tables(0).Columns.Contains("Observacao") _
                       AndAlso Not IsDBNull(enr("Observacao")) _
                       AndAlso Trim(enr("Observacao")) <> "" Then
                        ' Observacao is trimmed and then passed through TrocarCaracteresEspeciais
                        ' before it is stored.
                        itempreFornInfo.Observacao_ilprf = MetodosGerais.TrocarCaracteresEspeciais(Trim(enr("Observacao")))
                    End If


                    If DS.Tables(0).Columns.Contains("PorcIPI") _
                       AndAlso Not IsDBNull(enr("PorcIPI")) _
                       AndAlso Trim(enr("PorcIPI")) <> "" Then
                        itempreFornInfo.PorcIPI_ilprf = Trim(enr("PorcIPI"))
                    End If

                    If DS.Tables(0).Columns.Contains("ValorIPI") _
                       AndAlso Not IsDBNull(enr("ValorIPI")) _
                       AndAlso Trim(enr("ValorIPI")) <> "" Then
                        itempreFornInfo.ValorIPI_ilprf = Trim(enr("ValorIPI"))
                    End If

                    If DS.Tables(0).Columns.Contains("PorcICMS") _
                       AndAlso Not IsDBNull(enr("PorcICMS")) _
                       AndAlso Trim(enr("PorcICMS")) <> "" Then
                        itempreFornInfo.PorcICMS_ilprf = Trim(enr("PorcICMS"))
                    End If

                    If DS.Tables(0).Columns.Contains("ValorICMS") _
                       AndAlso Not IsDBNull(enr("ValorICMS")) _
                       AndAlso Trim(enr("ValorICMS")) <> "" Then
                        itempreFornInfo.ValorICMS_ilprf = Trim(enr("ValorICMS"))
                    End If

                    If DS.Tables(0).Columns.Contains("PorcDifICMS") _
                        AndAlso Not IsDBNull(enr("PorcDifICMS")) _
                       AndAlso Trim(enr("PorcDifICMS")) <> "" Then
                        itempreFornInfo.PorcDifICMS_ilprf = Trim(enr("PorcDifICMS"))
                    End If

                    If DS.Tables(0).Columns.Contains("ValorDifICMS") _
                        AndAlso Not IsDBNull(enr("ValorDifICMS")) _
                       AndAlso Trim(enr("ValorDifICMS")) <> "" Then
                        itempreFornInfo.ValorDifICMS_ilprf = Trim(enr("ValorDifICMS"))
                    End If

                    If DS.Tables(0).Columns.Contains("TipoFrete") _
                        AndAlso Not IsDBNull(enr("TipoFrete")) _
                       AndAlso Trim(enr("TipoFrete")) <> "" Then
                        itempreFornInfo.TipoFrete_ilprf = Trim(enr("TipoFrete"))
                    End If
                End If


                itensListaForn.Add(itempreFornInfo)
            Next

            Return itensListaForn

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Imports one workbook out of a batch of qtdArquivos, with indiceArquivo placing its slice of
    ''' the progress range. Example: with qtdArquivos 3 and indiceArquivo 1, the total is 33,
    ''' numeroAtual is 11, and this file reports steps 12 through 21. The result carries either a
    ''' layout message, the failed validation result, or Sucesso set after the save completes.
    ''' </summary>
    Public Function ImportarListaPrecoReferencia(path As String, usuario As String, nomeArquivo As String, indiceArquivo As Integer, qtdArquivos As Integer) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim planRepresent As New GerPlanejamento()
        Try
            Dim totalExecucoes = qtdArquivos * 11
            Dim numeroAtual = indiceArquivo * 11

            'lista.xlsx – worksheet que contem os dados da lista de preço 
            'fornecedores.xlsx – worksheet que contem os fornecedores vinculados na lista 
            'itens_forn.xlsx – worksheet que contem os itens da lista de preço para cada fornecedor 
            'obrasEx.xlsx - worksheet que contem as Obras Excluidas da lista de Preço de Referencia

            Dim lista As Recordset
            Dim fornecedores As Recordset
            Dim itensForn As Recordset
            Dim obrasEx As Recordset
            Try
                EventosAcoesValue.onExecutarAcao($"Carregando planilhas do arquivo '{nomeArquivo}'...", numeroAtual + 1, totalExecucoes)
                ' The fifth argument takes the values 1 to 4, one per worksheet described above.
                ' Only the list sheet passes 1 as the seventh argument; the other three pass 0.
                lista = planRepresent.CarregarRsExcelSemDriverEx(path, "", "*", "", 1, "", 1, False, False)

                EventosAcoesValue.onExecutarAcao($"Carregando planilhas do arquivo '{nomeArquivo}'...", numeroAtual + 3, totalExecucoes)
                fornecedores = planRepresent.CarregarRsExcelSemDriverEx(path, "", "*", "", 2, "", 0, False, False)

                EventosAcoesValue.onExecutarAcao($"Carregando planilhas do arquivo '{nomeArquivo}'...", numeroAtual + 2, totalExecucoes)
                itensForn = planRepresent.CarregarRsExcelSemDriverEx(path, "", "*", "", 3, "", 0, False, False)

                EventosAcoesValue.onExecutarAcao($"Carregando planilhas do arquivo '{nomeArquivo}'...", numeroAtual + 4, totalExecucoes)
                obrasEx = planRepresent.CarregarRsExcelSemDriverEx(path, "", "*", "", 4, "", 0, False, False)

            Catch excel As Exception

                ' No caso do erro de acesso: "The Microsoft Office Access database engine could not find the object" significa que o nome da coluna não corresponde ao modelo 
                ' no caso do erro de acesso: "External table is not in the expected format" significa que os nomes das tabelas não correspondem ao modelo
                If excel.HResult = -2147217900 Then
                    resultado.Mensagem = $"  O(s) nome(s) da(s) coluna(s) não corresponde(m) com o modelo esperado. Verifique."
                    Return resultado
                ElseIf excel.HResult = -2147352565 Then
                    resultado.Mensagem = $"  A(s) tabela(s) não corresponde(m) com o modelo esperado. Verifique."
                    Return resultado
                Else
                    Throw
                End If
            End Try

            ' Validation receives the same progress counters, so its steps fall between the load
            ' steps (+1 to +4) and the save steps (+9 and +10).
            resultado = ValidarImportacaoListaPrecoRef(lista, fornecedores, itensForn, obrasEx, nomeArquivo, numeroAtual, totalExecucoes)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            ' A normal return from the save means every list in the file was committed, because
            ' that method rolls back and rethrows on any error.
            GravarImportacaoListaPrecoReferencia(lista, fornecedores, itensForn, obrasEx, usuario, nomeArquivo, numeroAtual, totalExecucoes)
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Converts all four recordsets into info lists and then writes them inside the thread's
    ''' transaction. Any exception rolls back everything written for this file, including lists
    ''' already handled earlier in the loop, and is rethrown. itensForn feeds both the item list and
    ''' the supplier item list.
    ''' </summary>
    Private Sub GravarImportacaoListaPrecoReferencia(lista As Recordset, fornecedores As Recordset, itensForn As Recordset, obrasEx As Recordset, usuario As String, nomeArquivo As String, numeroAtual As Integer, totalExecucoes As Integer)
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Dim listasPrecoInfo As List(Of ListaPrecoReferenciaInfo)
        Dim fornInfo As List(Of ListaPrecoReferFornInfo)
        Dim itensInfo As List(Of ItensListaPrecoReferenciaInfo)
        Dim itensForInfo As List(Of ItensListaPrecoReferFornInfo)
        Dim obrasExInfo As List(Of ListaPrecoReferenciaObrasExcluidasInfo)

        Try
            EventosAcoesValue.onExecutarAcao($"Convertendo planilhas do arquivo '{nomeArquivo}'...", numeroAtual + 9, totalExecucoes)
            listasPrecoInfo = ConverterListaPrecoRefDataSet(lista, usuario)
            fornInfo = ConverterListaPrecoRefFornDataSet(fornecedores, usuario)
            itensInfo = ConverterItensListaPrecoRefDataSet(itensForn, usuario)
            itensForInfo = ConverterItensListaPrecoRefFornDataSet(itensForn, usuario)
            obrasExInfo = ConverterListaPrecoRefObrasExDataSet(obrasEx, usuario)

            ' The loop reads CodigoListaUAU from this recordset in step with listasPrecoInfo,
            ' pairing the nth info object with the nth record. Clearing the filter and rewinding
            ' keeps that pairing aligned, so both must hold the same rows in the same order.
            lista.Filter = ""
            If lista.RecordCount > 0 Then
                lista.MoveFirst()
            End If

            EventosAcoesValue.onExecutarAcao($"Gravando a(s) lista(s) do arquivo '{nomeArquivo}'...", numeroAtual + 10, totalExecucoes)
            trans.BeginTransaction()

            Dim lastNumLista As Integer
            Dim codLista As Integer
            Dim novaLista As Boolean
            For Each Rep As ListaPrecoReferenciaInfo In listasPrecoInfo
                ' A blank or non-numeric CodigoListaUAU leaves codLista at 0, which marks a new
                ' list. For example, "15" updates list 15, while "" inserts a new one.
                Integer.TryParse(lista.Fields("CodigoListaUAU").Value & "", codLista)
                novaLista = codLista = 0

                ' The spreadsheet list number must be captured before the header save, because
                ' GravarListaPrecoReferenciaImportacao overwrites NumLista_lpr with codLista. The
                ' child writers filter the other sheets by this captured number.
                lastNumLista = Rep.NumLista_lpr

                codLista = GravarListaPrecoReferenciaImportacao(Rep, codLista, novaLista)

                ' _UFLista holds the delivery UF of the list being written. It is set before the
                ' items, suppliers, distribution and excluded works for that list are written.
                _UFLista = Rep.UFEntrega_lpr

                gravarItensListaImportacao(lastNumLista, itensInfo, codLista, novaLista)
                gravarFornecedoresImportacao(lastNumLista, fornInfo, codLista, novaLista)
                ' Distribution is the only writer that also receives the raw itensForn recordset,
                ' in addition to both converted item lists.
                gravarDistribuicaoImportacao(lastNumLista, itensInfo, itensForInfo, codLista, novaLista, itensForn)

                gravarObrasExImportacao(lastNumLista, obrasExInfo, codLista, novaLista)

                lista.MoveNext()
            Next

            trans.CommitTransaction()
        Catch ex As Exception
            trans.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Saves one list header and returns the code from GravarListaPrecoReferencia. For an existing
    ''' list the stored row is read first, and status changes are applied when the imported status
    ''' is Cadastrada or Reprovada. A move into Reprovada is recorded through
    ''' GravarAprovacaoListaPrecoReferencia, and a move into Cadastrada from another status calls
    ''' DesaprovarListaPrecoReferencia. A stored Local list imported as Regional with status
    ''' CadastradaAprovada is switched to AguardandoAprovacao.
    ''' </summary>
    Private Function GravarListaPrecoReferenciaImportacao(lista As ListaPrecoReferenciaInfo, codLista As Integer, novaLista As Boolean) As Integer
        Dim listaRepresent As New GerListaPrecoReferencia()
        Dim anexoRepresent As New GerAnexo()
        Dim msgLogAlt As String = String.Empty
        Try
            ' For a new list codLista is 0 at this point, and the stored code comes back from the
            ' save below.
            lista.NumLista_lpr = codLista
            If Not novaLista Then
                Dim listaBar = listaRepresent.ConsultarListaPrecoReferenciaPorChave(codLista)
                If listaBar.RowCount > 0 Then
                    If lista.Status_lpr = Comp.EnumeradoresAplicacao.SituacaoListaPrecoReferencia.Cadastrada OrElse lista.Status_lpr = Comp.EnumeradoresAplicacao.SituacaoListaPrecoReferencia.Reprovada Then

                        If lista.Status_lpr = Comp.EnumeradoresAplicacao.SituacaoListaPrecoReferencia.Reprovada AndAlso
                            listaBar.Status_lpr <> Comp.EnumeradoresAplicacao.SituacaoListaPrecoReferencia.Reprovada Then

                            listaRepresent.GravarAprovacaoListaPrecoReferencia(codLista, lista.UrsAlt_lpr)
                        End If

                        If listaBar.Tipo_lpr = EnumeradoresAplicacao.TipoListaPrecoReferencia.Local AndAlso
                            lista.Tipo_lpr = EnumeradoresAplicacao.TipoListaPrecoReferencia.Regional AndAlso
                            lista.Status_lpr = TEnumStatusListaPreco.CadastradaAprovada Then
                            lista.Status_lpr = TEnumStatusListaPreco.AguardandoAprovacao
                        End If

                        If lista.Status_lpr = Comp.EnumeradoresAplicacao.SituacaoListaPrecoReferencia.Cadastrada AndAlso
                            listaBar.Status_lpr <> Comp.EnumeradoresAplicacao.SituacaoListaPrecoReferencia.Cadastrada Then
                            DesaprovarListaPrecoReferencia(codLista, listaBar.Status_lpr, lista.UrsAlt_lpr)
                        End If
                    End If
                End If

                ' When a Regional list changes AtualizarPrecoMeta, a before and after text is
                ' built for an annex. For example, stored 0 and imported 1 gives "Valor anterior:
                ' 0 - Não" and "Valor atual: 1 - Sim"; any nonzero value shows as "1 - Sim".
                If lista.Tipo_lpr = Comp.EnumeradoresAplicacao.TipoListaPrecoReferencia.Regional AndAlso
                        MetodosGerais.Dbl(listaBar.GetColumn("AtualizarPrecoMeta_lpr")) <> lista.AtualizarPrecoMeta_lpr Then

                    msgLogAlt = "Campo alterado: Atualizar preço meta" & vbNewLine
                    msgLogAlt = msgLogAlt & String.Format("Valor anterior: {0}",
                                                          If(MetodosGerais.Dbl(listaBar.GetColumn("AtualizarPrecoMeta_lpr")) = 0,
                                                              "0 - Não",
                                                              "1 - Sim")) & vbNewLine
                    msgLogAlt &= String.Format("Valor atual: {0}",
                                               If(lista.AtualizarPrecoMeta_lpr = 0,
                                                  "0 - Não",
                                                  "1 - Sim"))
                End If
            End If

            Dim codListaGrav As Integer = listaRepresent.GravarListaPrecoReferencia(lista)
            If Not String.IsNullOrEmpty(msgLogAlt) Then
                ' The annex is written only after the header save, using the code that save
                ' returned.
                listaRepresent.GravarAnexoListaPrecoReferencia(codListaGrav, msgLogAlt)
            End If

            Return codListaGrav
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes the items whose NumLista_ilpr equals the spreadsheet list number, renumbering each to
    ''' codLista. An item goes to the insert batch when the list is new or no stored row exists for
    ''' that item in codLista; otherwise it goes to the update batch. Both batches are flushed only
    ''' after the loop, inserts first.
    ''' </summary>
    Private Sub gravarItensListaImportacao(idLista As Integer, listaItensInfo As List(Of ItensListaPrecoReferenciaInfo), codLista As Integer, novaLista As Boolean)
        Dim itensListaInfoImporta As List(Of ItensListaPrecoReferenciaInfo)
        Dim insumosRepresentante As New GerInsumosGeral
        Dim listaPrecoReferenciaRepresentante As New GerListaPrecoReferencia
        Dim itensListaRep As New ItensListaPrecoReferencia
        Dim itensListaRepUpdate As New ItensListaPrecoReferencia
        Try

            itensListaInfoImporta = listaItensInfo.Where(Function(x) x.NumLista_ilpr = idLista).ToList
            For Each item As ItensListaPrecoReferenciaInfo In itensListaInfoImporta
                item.NumLista_ilpr = codLista
                ' The unit always comes from the input's default unit, whatever the sheet holds.
                ' An empty result is stored as null, and FornecOrigem_ilpr is always nulled.
                item.Unidade_ilpr = insumosRepresentante.ConsultarInsumosGeralUnidadePadraoPorChaves(item.CodIns_ilpr).Unid_ins

                If item.Unidade_ilpr = "" Then
                    item.SetColumnNull("Unidade_ilpr")
                End If

                item.SetColumnNull(item.ColumnNames.FornecOrigem_ilpr)

                If novaLista OrElse listaPrecoReferenciaRepresentante.ConsultarItensListaPrecoReferenciaPorChave(item.CodIns_ilpr, codLista).DefaultView.RecordCount = 0 Then
                    itensListaRep.AddNew(item)
                Else
                    itensListaRepUpdate.AddNew(item)
                End If
            Next
            itensListaRep.Save()
            itensListaRepUpdate.Update()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes the suppliers whose NumLista_lprf equals the spreadsheet list number, renumbered to
    ''' codLista. Suppliers of a new list, or suppliers not yet stored for codLista, are inserted;
    ''' the rest are updated. Both batches are flushed only after the loop, inserts first.
    ''' </summary>
    Private Sub gravarFornecedoresImportacao(idLista As Integer, listaFornInfo As List(Of ListaPrecoReferFornInfo), codLista As Integer, novaLista As Boolean)
        Dim listaFornInfoSalvar As List(Of ListaPrecoReferFornInfo)
        Dim listaPrecoReferenciaRepresentante As New GerListaPrecoReferencia
        Dim fornecedorListaInserir As New ListaPrecoReferForn
        Dim fornecedorListaAlterar As New ListaPrecoReferForn
        Try

            listaFornInfoSalvar = listaFornInfo.Where(Function(x) x.NumLista_lprf = idLista).ToList
            For Each itemForn As ListaPrecoReferFornInfo In listaFornInfoSalvar
                itemForn.NumLista_lprf = codLista
                If novaLista OrElse listaPrecoReferenciaRepresentante.ConsultarListaPrecoReferenciaFornPorChave(itemForn.CodForn_lprf, codLista).DefaultView.RecordCount = 0 Then
                    fornecedorListaInserir.AddNew(itemForn)
                Else
                    fornecedorListaAlterar.AddNew(itemForn)
                End If
            Next
            fornecedorListaInserir.Save()
            fornecedorListaAlterar.Update()
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
